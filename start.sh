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
    # The SMS gateway's stand-in on 127.0.0.1:18088 (FendaLia's setting FendaLia_MyAPI_API points there),
    # with the account demo / demo, which has no credits until its control request gives some.
    if ! (echo > /dev/tcp/127.0.0.1/18088) 2>/dev/null; then
      dotnet "$top/stubs/MyMobile/bin/Debug/net10.0/MyMobile.dll" --port 18088 --data "$top/data/mymobile.xml" --account demo:demo &
    fi
    # The mail server, Debian's python3-aiosmtpd on 127.0.0.1:2525: mail that FendaLia sends lands in
    # ./data/mail/new (set SMTP host 127.0.0.1 and port 2525 in FendaLia's settings, Tools - Settings - Email).
    if ! (echo > /dev/tcp/127.0.0.1/2525) 2>/dev/null; then
      /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$top/data/mail" &
    fi
    # Print preview needs a printer queue: cups with its PDF printer.
    pgrep -x cupsd >/dev/null || service cups start >/dev/null 2>&1 || cupsd
    # FendaLia opens its SMS error log with Notepad.exe: its stand-in (stubs/Notepad) goes first on PATH.
    export PATH="$top/stubs/Notepad/bin/Debug/net10.0:$PATH"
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
