#!/usr/bin/env bash
# Builds xmLeader and the stand-in for the Tistory service (stubs/TistoryStub), starts the stand-in
# on 127.0.0.1:PORT with its storage folder, points the built program's TistoryRoot setting at it and
# starts the program on the display. Sign in with an account of stubs/accounts.txt.
# Usage: stubs/run.sh [PORT] [STORAGE_FOLDER]
set -euo pipefail
cd "$(dirname "$0")/.."
port=${1:-8080}
storage=${2:-stubs/storage}
dotnet build src >/dev/null
dotnet build stubs/TistoryStub >/dev/null
mono stubs/TistoryStub/bin/Debug/net48/TistoryStub.exe "$port" "$storage" &
stub=$!
trap 'kill $stub' EXIT
sed -i "/name=\"TistoryRoot\"/{n;s#<value>.*</value>#<value>http://127.0.0.1:$port/</value>#}" src/bin/Debug/net48/xmLeader.exe.config
mono src/bin/Debug/net48/xmLeader.exe
