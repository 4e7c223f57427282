#!/usr/bin/env bash
# Installs what a new machine lacks, builds both programs and runs all their tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
PACKAGES="mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-xml-linq4.0-cil xvfb xauth"
if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $PACKAGES
fi
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:97
  Xvfb $DISPLAY -screen 0 1024x768x24 >/dev/null 2>&1 &
  trap 'kill $!' EXIT
  sleep 2
fi
export MONO_IOMAP=all
RUNNER=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
for tests in 001_CopiousNumerous/tests/CopiousNumerous.Tests 002_FileWatcher/tests/FileWatcher.Tests; do
  [ -f $tests.vbproj ] || continue
  dotnet build $tests.vbproj -nologo -v quiet
  mono $RUNNER $(dirname $tests)/bin/Debug/net48/$(basename $tests).dll || status=1
done
exit $status
