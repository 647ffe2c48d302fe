#!/usr/bin/env bash
# Starts the PDF printer, the SQL Server stand-in (the database is made on first start) and the
# example host under Mono, under Xvfb where there is no display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build TELROVAN.sln -v q -nologo
mkdir -p run/c:/exportexcel
bash pdf-printer.sh
# The designer's labels ask for the font 新細明體; AR PL UMing TW stands in for it, so they fit.
[ -e /usr/share/fonts/truetype/arphic/uming.ttc ] || \
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends fonts-arphic-uming
printf '<?xml version="1.0"?>\n<fontconfig><include>/etc/fonts/fonts.conf</include><alias><family>新細明體</family><prefer><family>AR PL UMing TW</family></prefer></alias></fontconfig>\n' > run/fonts.conf
export FONTCONFIG_FILE="$PWD/run/fonts.conf"
if ! (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; then
  dotnet stubs/SqlServerStandIn/bin/Debug/net10.0/SqlServerStandIn.dll 14330 run/demo.db \
    src/Database/schema.sql stubs/SqlServerStandIn/demo-data.sql > run/sqlserver.log 2>&1 &
  until grep -q listening run/sqlserver.log; do
    kill -0 $! 2>/dev/null || { cat run/sqlserver.log; exit 1; }
    sleep 0.2
  done
fi
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :42 -screen 0 1280x1024x24 > run/xvfb.log 2>&1 &
  export DISPLAY=:42
  sleep 1
fi
cd run
MONO_IOMAP=all exec mono ../examples/TELROVAN.Example/bin/Debug/net48/TELROVAN.Example.exe
