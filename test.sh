#!/usr/bin/env bash
# Builds both parts and runs every test against a local MariaDB (loaded from db/) under Xvfb.
# Ends with the line "N passed, N failed"; exits non-zero when a test fails or a step breaks.
set -u
cd "$(dirname "$0")"
ROOT=$PWD
. ./scripts/db.sh
TEST_DB_PORT=${TEST_DB_PORT:-3307}
db_private_start "$TEST_DB_PORT" || { echo "0 passed, 1 failed"; exit 1; }
for db in merchantu merchantu_mx fenrovan_cs_w fenrovan_cs_r; do db_load "$db" || { echo "0 passed, 1 failed"; exit 1; }; done

SERVICES_PORT=${SERVICES_PORT:-5080}
. ./scripts/services.sh
services_start "$SERVICES_PORT" || { echo "0 passed, 1 failed"; exit 1; }
trap services_stop EXIT

if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:99
  sleep 1
fi

RUNNER=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe 2>/dev/null | head -1)
passed=0; failed=0; status=0
for proj in 001_MerchantBLLWPFModelos/tests/MerchantBLLWPF.Tests.csproj 002_FenroVan/tests/FenroVan.Tests.vbproj; do
  [ -f "$proj" ] || continue
  name=$(basename "$proj" | sed 's/\.[a-z]*proj$//')
  dir=$(dirname "$proj")
  if ! dotnet build "$proj" -v q -nologo >/tmp/build_${name}_$TEST_DB_PORT.log 2>&1; then
    grep -E 'error' /tmp/build_${name}_$TEST_DB_PORT.log | sort -u | head -40
    failed=$((failed + 1)); status=1; continue
  fi
  RUNNER=${RUNNER:-$(ls -d "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe | head -1)}
  sed -i "s/Port=3307;/Port=$TEST_DB_PORT;/; s/127\.0\.0\.1:5080/127.0.0.1:${SERVICES_PORT:-5080}/g" "$ROOT/$dir/bin/Debug/net48/$name.dll.config"
  work=$ROOT/$dir/bin/Debug/net48   # xunit runs the tests in the assembly's folder
  rm -rf "$work/spool" "$work"/C:*; mkdir -p "$work/C:\MerchantExportCBT"   # the code's Windows folder, as Mono names it
  (cd "$work" && PRINT_SPOOL=$work/spool mono "$RUNNER" "$ROOT/$dir/bin/Debug/net48/$name.dll" -noshadow -parallel none) | tee /tmp/test_${name}_$TEST_DB_PORT.log
  line=$(grep -E 'Total: [0-9]+' /tmp/test_${name}_$TEST_DB_PORT.log | tail -1)
  if [ -z "$line" ]; then failed=$((failed + 1)); status=1; continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
  [ "$f" -gt 0 ] || [ "$e" -gt 0 ] && status=1
done
echo "$passed passed, $failed failed"
exit $status
