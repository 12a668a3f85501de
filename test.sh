#!/usr/bin/env bash
# Builds everything, starts MariaDB when it is not running, loads db/ into the test database and runs the tests.
set -eo pipefail
cd "$(dirname "$0")"
dotnet build Telbebex.sln -nologo -v q
bash db/server.sh
bash db/load.sh "${TELBEBEX_TEST_DB:-telbebex_test}"
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
set +e
FONTCONFIG_FILE="$PWD/fonts.conf" MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/Tests.dll "$@" | tee /tmp/telbebex-tests.log
rc=${PIPESTATUS[0]}
set -e
line=$(grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' /tmp/telbebex-tests.log | tail -1)
if [ -n "$line" ]; then
  t=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); e=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  f=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); s=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  echo "Tests: $((t - f - s)) passed, $((f + e)) failed, $s skipped"
fi
exit $rc
