#!/usr/bin/env bash
# Installs what is missing (Debian packages), builds everything and runs every test under Mono and Xvfb.
# Ends with the line "N passed, N failed"; exits non-zero when the build or a test fails.
set -u
cd "$(dirname "$0")"
need=""
for p in mono-complete xvfb xauth x11-utils cups printer-driver-cups-pdf python3-aiosmtpd unixodbc libsqliteodbc; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null || exit 1
fi
# Print preview needs a printer queue: cups with its PDF printer as the default.
pgrep -x cupsd >/dev/null || service cups start >/dev/null 2>&1 || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
dotnet build Enterprise.sln -nologo -v q || exit 1
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472)
passed=0; failed=0
for t in */tests/bin/Debug/net48/*.Tests.dll; do
  d=$(dirname "$t")
  # The runner sits beside the tests, so that Application.StartupPath is the tests' folder. The tests
  # run in the runner's own domain: unloading a domain that held forms can crash Mono's drawing.
  cp "$runner"/* "$d"/
  MONO_IOMAP=all LANG=en_US.UTF-8 timeout 1800 xvfb-run -a mono "$d/xunit.console.exe" "$t" -parallel none -noshadow -noappdomain -xml "$d/results.xml"
  if [ -f "$d/results.xml" ]; then
    p=$(grep -o '<assembly [^>]*' "$d/results.xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
    f=$(grep -o '<assembly [^>]*' "$d/results.xml" | grep -o ' \(failed\|errors\)="[0-9]*"' | grep -o '[0-9]*' | awk '{s+=$1} END {print s}')
    passed=$((passed + ${p:-0})); failed=$((failed + ${f:-1}))
    rm "$d/results.xml"
  else
    failed=$((failed + 1))
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
