#!/usr/bin/env bash
# Builds the program and its tests on a clean checkout and runs every test under Xvfb, with the
# stand-ins of stubs/: the ORCA stand-in on a local PostgreSQL and the SQL Server stand-in (TDS).
# Ends with the line "N passed, N failed"; fails when a test fails or none ran.
cd "$(dirname "$0")/.."
source scripts/common.sh
install_packages
build tests/ORCAFamily.Tests.vbproj
start_postgres
start_display
TBIN="$ROOT/tests/bin/Release/net48"
# The runner goes beside the tests, so that the program folder (Application.StartupPath) is theirs.
cp -r "$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')/nunit.consolerunner/3.16.3/tools/." "$TBIN/"
export TDS_PORT=14330 PGPORT
mono "$TBIN/Stubs.exe" "$TDS_PORT" >/dev/null &
tds=$!
trap 'kill $tds 2>/dev/null' EXIT
for _ in $(seq 50); do (exec 3<>"/dev/tcp/127.0.0.1/$TDS_PORT") 2>/dev/null && break; sleep 0.2; done
rc=0
mono "$TBIN/nunit3-console.exe" "$TBIN/ORCAFamily.Tests.exe" --inprocess --noheader --labels=Before \
  --result="$TBIN/TestResult.xml" || rc=$?
line=$(grep -o '<test-run [^>]*>' "$TBIN/TestResult.xml" 2>/dev/null || true)
passed=$(sed -n 's/.* passed="\([0-9]*\)".*/\1/p' <<<"$line"); failed=$(sed -n 's/.* failed="\([0-9]*\)".*/\1/p' <<<"$line")
echo "${passed:-0} passed, ${failed:-0} failed"
[ "${passed:-0}" -gt 0 ] || rc=1
exit $rc
