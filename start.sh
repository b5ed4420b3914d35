#!/usr/bin/env bash
# Starts one of the programs under Mono with the stand-ins it needs: ./start.sh sqltool|fendalia|reporter
# Needs a display; without one it runs under Xvfb. Run ./run-tests.sh once first (it installs and builds).
set -u
cd "$(dirname "$0")"
top=$(pwd)
export MONO_IOMAP=all LANG=en_US.UTF-8
dotnet build Enterprise.sln -nologo -v q >/dev/null || exit 1
# The SQL Server stand-in on 127.0.0.1:1433 (localhost, and localhost\SQLEXPRESS through its browser),
# databases in ./data; login sa with the password $SA_PASSWORD (default sa) when ./data is new.
standin() {
  if ! (echo > /dev/tcp/127.0.0.1/1433) 2>/dev/null; then
    dotnet "$top/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll" --port 1433 --data "$top/data" --sa-password "${SA_PASSWORD:-sa}" &
    sleep 3
  fi
}
# RunScript writes its error log to the desktop folder, which a Windows account always has.
mkdir -p "$HOME/Desktop"
run() { if [ -n "${DISPLAY:-}" ]; then mono "$@"; else xvfb-run -a -s "-screen 0 1280x900x24" mono "$@"; fi; }
case "${1:-}" in
  sqltool) standin; run "$top/001_SQLTool/src/bin/Debug/net48/SQLTool.exe" ;;
  fendalia)
    standin
    bin="$top/002_FendaLia/src/bin/Debug/net48"
    # FendaLia's database, made once from its own FendaLia.sql by the OSQL stand-in.
    [ -f "$top/data/FendaLia.mdf" ] || mono "$top/stubs/OSQL/bin/Debug/net48/OSQL.exe" -S 127.0.0.1 -U sa -P "${SA_PASSWORD:-sa}" -i "$bin/FendaLia.sql"
    cd "$bin" && run FendaLia.exe ;;
  reporter)
    standin
    # The example's demonstration database, made once from demo.sql by the OSQL stand-in.
    [ -f "$top/data/ReporterDemo.mdf" ] || mono "$top/stubs/OSQL/bin/Debug/net48/OSQL.exe" -S 127.0.0.1 -U sa -P "${SA_PASSWORD:-sa}" -i "$top/003_Reporter/example/demo.sql"
    cd "$top/003_Reporter/example/bin/Debug/net48" && run Example.exe ;;
  *) echo "usage: $0 sqltool|fendalia|reporter"; exit 2 ;;
esac
