#!/bin/sh
# Builds the application and serves it at http://127.0.0.1:8480/vbLayoutSnippet/ until stopped (Ctrl+C).
cd "$(dirname "$0")" || exit 1
dotnet build src || exit 1
mkdir -p /tmp/vbLayoutSnippet
nginx -p /tmp/vbLayoutSnippet -c "$PWD/nginx.conf" -g "daemon off;" &
MONO_IOMAP=all fastcgi-mono-server4 /applications=/vbLayoutSnippet:"$PWD/src" /socket=tcp:127.0.0.1:9480
