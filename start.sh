#!/usr/bin/env bash
# Starts one of the programs under Mono with the stand-ins it needs: ./start.sh sqltool
# Needs a display; without one it runs under Xvfb. Run ./run-tests.sh once first (it installs and builds).
set -u
cd "$(dirname "$0")"
top=$(pwd)
export MONO_IOMAP=all LANG=en_US.UTF-8
dotnet build Enterprise.sln -nologo -v q >/dev/null || exit 1
run() { if [ -n "${DISPLAY:-}" ]; then mono "$@"; else xvfb-run -a -s "-screen 0 1280x900x24" mono "$@"; fi; }
case "${1:-}" in
  sqltool) run "$top/001_SQLTool/src/bin/Debug/net48/SQLTool.exe" ;;
  *) echo "usage: $0 sqltool"; exit 2 ;;
esac
