#!/usr/bin/env bash
# Starts the program: MariaDB (loads db/ into merchantu and merchantu_mx when they are absent), the
# outside-services stand-in, and FenroVan.exe under Mono in the working folder run/ (under Xvfb when
# there is no display).
set -u
cd "$(dirname "$0")"
ROOT=$PWD
. ./scripts/db.sh
. ./scripts/services.sh
db_service_start || exit 1
for db in merchantu merchantu_mx; do
  mysql -e "USE \`$db\`" 2>/dev/null || db_load "$db" || exit 1
done
dotnet build 002_FenroVan/src/FenroVan.vbproj -v q -nologo >/tmp/fenrovan_build.log 2>&1 || { grep error /tmp/fenrovan_build.log; exit 1; }
# The hosts written into the code point at the stand-in (scripts/start-appsettings: key=value).
CONFIG=002_FenroVan/src/bin/Debug/net48/FenroVan.exe.config
while IFS='=' read -r key value; do
  [ -n "$key" ] && sed -i "s#<add key=\"$key\" value=\"[^\"]*\"#<add key=\"$key\" value=\"$value\"#" "$CONFIG"
done < scripts/start-appsettings
sed -i "s/127\.0\.0\.1:5080/127.0.0.1:${SERVICES_PORT:-5080}/g" "$CONFIG"
services_start "${SERVICES_PORT:-5080}" || exit 1
trap services_stop EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:99
  sleep 1
fi
mkdir -p "run/C:\\MerchantExportCBT"
cd run && PRINT_SPOOL="$ROOT/run/spool" mono "$ROOT/002_FenroVan/src/bin/Debug/net48/FenroVan.exe"
