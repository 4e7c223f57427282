#!/usr/bin/env bash
# ./run.sh test          installs what a new machine lacks, builds both programs and runs all tests
# ./run.sh CopiousNumerous | FileWatcher   builds and starts that program
# Both run under Mono, on an Xvfb display of their own where there is none.
set -euo pipefail
cd "$(dirname "$0")"
PACKAGES="mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-xml-linq4.0-cil xvfb xauth"
if ! dpkg -s $PACKAGES >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $PACKAGES
fi
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a -s "-screen 0 1024x768x24" ./run.sh "$@"
export MONO_IOMAP=all
build() { dotnet build "$1" -nologo -v quiet "-clp:ErrorsOnly;NoSummary"; }

case "${1:-}" in
  CopiousNumerous)
    build 001_CopiousNumerous/src/CopiousNumerous.vbproj
    mono 001_CopiousNumerous/src/bin/Debug/net48/CopiousNumerous.exe ;;
  FileWatcher)
    build stubs/RegisterFileTypes.vbproj
    mono stubs/bin/Debug/net48/RegisterFileTypes.exe
    build 002_FileWatcher/src/FileWatcher.vbproj
    mono 002_FileWatcher/src/bin/Debug/net48/FileWatcher.exe ;;
  test)
    RUNNER=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
    # The tests save settings, so Mono's registry of the current user goes to a folder of their own.
    home=$(mktemp -d)
    for tests in 001_CopiousNumerous/tests/CopiousNumerous.Tests 002_FileWatcher/tests/FileWatcher.Tests; do
      build $tests.vbproj
      HOME=$home mono $RUNNER $(dirname $tests)/bin/Debug/net48/$(basename $tests).dll | tee -a $home/out.txt || true
    done
    # One closing line for both assemblies: "N passed, N failed".
    awk -F'[:,] *' '/Total:/ { n++; t += $2; f += $4 + $6; s += $8 } END { print t - f - s " passed, " f " failed, " s " skipped"; exit (f > 0 || n < 2) }' $home/out.txt ;;
  *)
    sed -n '2,4p' "$0"; exit 2 ;;
esac
