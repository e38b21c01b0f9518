#!/bin/bash
# Builds TB-Logger and its stand-ins and starts the program with them:  bash start.sh
# The tests run in the same set-up:                                     bash start.sh test [name]
# Settings: STUB_PORT (stand-in server's port), TB_APPDATA (the program's data folder),
# STUB_STATE (the stand-ins' state: site journal, feedback, desktop calls), STUB_TEST_PORT (the
# test run's port). The test run has a HOME (and so a Mono registry) of its own.
set -e
cd "$(dirname "$0")"
ROOT=$PWD
need=""
command -v mono >/dev/null || need="mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
if [ -n "$need" ]; then apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null; fi
if [ -z "$DISPLAY" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"; fi

projects="src/TBLogger.vbproj stubs/engine/mono-webkit.vbproj stubs/server/StubServer.vbproj stubs/update/Update.vbproj"
[ "$1" = test ] && projects="$projects tests/TBLogger.Tests.vbproj"
for p in $projects; do dotnet build -nologo -v q "-clp:NoSummary;ErrorsOnly" "$p"; done

export STUB_PORT=${STUB_PORT:-8631}
if [ "$1" = test ]; then export STUB_PORT=${STUB_TEST_PORT:-8632} HOME=$(mktemp -d) STUB_STATE=${STUB_STATE:-$(mktemp -d)}; fi
export STUB_STATE=${STUB_STATE:-$ROOT/.run/state}
export appdata=${TB_APPDATA:-$ROOT/.run/appdata}
mkdir -p "$STUB_STATE" "$appdata" ~/.mono/registry/CurrentUser/software
export http_proxy=http://127.0.0.1:$STUB_PORT no_proxy=127.0.0.1,localhost
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit MONO_PATH=$ROOT/stubs/engine/bin/Debug
export PATH=$ROOT/stubs/desktop:$PATH

mono stubs/server/bin/Debug/StubServer.exe "$STUB_PORT" >> "$STUB_STATE/server.log" 2>&1 &
SERVER=$!
trap 'kill $SERVER 2>/dev/null' EXIT
for i in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/$STUB_PORT) 2>/dev/null && break; sleep 0.1; done

if [ "$1" = test ]; then
  shift
  mono tests/bin/Debug/TBLogger.Tests.exe "$@"
else
  mono src/bin/Debug/TB-Logger.exe
  # an update starts the program anew through Update.exe: wait for the updater and that start too
  while pgrep -f "$ROOT/src/bin/Debug/TB-Logger.exe|$appdata.tb-logger.Update.exe" >/dev/null; do sleep 1; done
fi
