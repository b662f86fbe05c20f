#!/usr/bin/env bash
# Starts GalviLix against the stand-ins in stubs/: builds it, serves stubs/WebService/www on
# 127.0.0.1:8480 as its web service and ping server, points its settings there and runs it under
# Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj
dotnet build stubs/WebService/WebService.vbproj
mono stubs/WebService/bin/Debug/net48/WebService.exe 8480 &
trap 'kill $!' EXIT
cd src/bin/Debug/net48
sed -i 's#https://service.example#http://127.0.0.1:8480#; s#http://pingserver.service.example#http://127.0.0.1:8480#' App.exe.config
if [ -n "${DISPLAY:-}" ]; then MONO_IOMAP=all mono App.exe; else MONO_IOMAP=all xvfb-run -a mono App.exe; fi
