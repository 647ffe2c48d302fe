#!/usr/bin/env bash
# The README's test command: builds everything, starts the SQL Server stand-in on port 14331
# with a fresh test database (tests/bin/test.db from src/Database/schema.sql and
# tests/data/test-data.sql), starts the PDF printer (pdf-printer.sh), runs the NUnit tests under
# Mono and Xvfb, and ends with the line
# "N passed, N failed". Exits non-zero when a test failed or the run broke.
set -uo pipefail
cd "$(dirname "$0")/.."
root=$(pwd)
port=14331
out=$root/tests/bin
server=""
xvfb=""
runner_group=""

# Stops what this run started and waits for it, so the next run finds the port and display free.
finish() {
    [ -n "$runner_group" ] && kill -- -"$runner_group" 2>/dev/null
    [ -n "$server" ] && kill "$server" 2>/dev/null && wait "$server" 2>/dev/null
    [ -n "$xvfb" ] && kill "$xvfb" 2>/dev/null && wait "$xvfb" 2>/dev/null
}
trap finish EXIT

broke() {
    echo "tests/run.sh: $1" >&2
    echo "0 passed, 1 failed"
    exit 1
}

mkdir -p "$out"
# One run at a time: the port, the database file and the display are shared.
exec 9> "$out/run.lock"
flock -w 1200 9 || broke "another tests/run.sh kept running"

dotnet build TELROVAN.sln -v q -nologo || broke "the build failed"

runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.16.3/tools/nunit3-console.exe 2>/dev/null)
[ -n "$runner" ] || broke "NUnit.ConsoleRunner 3.16.3 is not restored"

rm -f "$out"/test.db "$out"/test.db-wal "$out"/test.db-shm
dotnet stubs/SqlServerStandIn/bin/Debug/net10.0/SqlServerStandIn.dll $port "$out/test.db" \
    src/Database/schema.sql tests/data/test-data.sql > "$out/sqlserver.log" 2>&1 9>&- &
server=$!
for i in $(seq 1 300); do
    grep -q listening "$out/sqlserver.log" && break
    kill -0 "$server" 2>/dev/null || { cat "$out/sqlserver.log" >&2; broke "the SQL Server stand-in did not start"; }
    sleep 0.2
done
grep -q listening "$out/sqlserver.log" || broke "the SQL Server stand-in did not start listening"

if [ -z "${DISPLAY:-}" ]; then
    display=77
    while [ -e /tmp/.X11-unix/X$display ] || [ -e /tmp/.X$display-lock ]; do display=$((display + 1)); done
    Xvfb :$display -screen 0 1280x1024x24 -nolisten tcp > "$out/xvfb.log" 2>&1 9>&- &
    xvfb=$!
    export DISPLAY=:$display
    for i in $(seq 1 50); do [ -e /tmp/.X11-unix/X$display ] && break; sleep 0.1; done
    kill -0 "$xvfb" 2>/dev/null || { cat "$out/xvfb.log" >&2; broke "Xvfb did not start"; }
fi

# Print goes to the default printer: cups-pdf, which writes each job to ~/PDF/.
bash pdf-printer.sh 9>&- || broke "the PDF printer did not start"
# To Excel writes to c:\exportexcel\, which MONO_IOMAP=all maps to c:/exportexcel/ here.
work=$out/work
mkdir -p "$work/c:/exportexcel"
rm -f "$out/result.xml"
# The tests run in the console's own process: with an agent process, NUnit's remoting Stop at the
# end failed now and then ("Connection closed") and no result was written. timeout leads its own
# process group: a hung run is ended whole.
(cd "$work" && TELROVAN_TEST_CONNECTION="Data Source=127.0.0.1,$port;Initial Catalog=MES;User ID=test;Password=test;" \
    MONO_IOMAP=all exec timeout -k 10 1200 mono "$runner" "$root/tests/bin/Debug/net48/TELROVAN.Tests.dll" \
    --result="$out/result.xml" --noheader --workers=1 --inprocess "$@" 9>&-) &
runner_group=$!
wait "$runner_group"
runner_group=""

[ -f "$out/result.xml" ] || broke "the test runner wrote no result"
counts=$(grep -m1 -o '<test-run [^>]*>' "$out/result.xml")
passed=$(echo "$counts" | sed -n 's/.* passed="\([0-9]*\)".*/\1/p')
failed=$(echo "$counts" | sed -n 's/.* failed="\([0-9]*\)".*/\1/p')
[ -n "$passed" ] && [ -n "$failed" ] || broke "the result has no counts"
echo "$passed passed, $failed failed"
[ "$failed" = 0 ] && [ "$passed" -gt 0 ]
