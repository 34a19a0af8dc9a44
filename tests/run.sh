#!/usr/bin/env bash
# Builds the tests, then runs each test in a test process of its own under Xvfb: the program's state
# is process-wide (ModGlobal, its screens' threads), as on a counter, one program at a time. A test
# that fails or hangs (Mono's forms under Xvfb) is run once more before it counts as failed.
set -u
cd "$(dirname "$0")/.."
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
dotnet build tests/GAMEbat.Tests -nologo -v q || exit 1
tests=$(dotnet test tests/GAMEbat.Tests --no-build --list-tests | sed -n 's/^ *\(GAMEbat\.Tests\.[A-Za-z0-9_.]*\)$/\1/p')
# A hung test host outlives the timeout and would keep the stand-in's port: it is killed.
run() { timeout 150 xvfb-run -a dotnet test tests/GAMEbat.Tests --no-build --filter "FullyQualifiedName=$1"; local rc=$?; pkill -9 -f testhost.net48.exe; return $rc; }
passed=0 failed=0
for t in $tests; do
  if run "$t" || { echo "RETRY: $t"; run "$t"; }; then
    passed=$((passed + 1))
  else
    failed=$((failed + 1)); echo "FAILED: $t"
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
