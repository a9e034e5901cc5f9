#!/bin/bash
# Builds and runs the tests: installs what they need where it is missing (Mono, Xvfb,
# MariaDB), loads the database (db/setup.sh; DB_NAME picks another one) and runs them under a
# virtual display.
set -e
cd "$(dirname "$0")/.."
need=""
command -v mono >/dev/null || need="$need mono-devel"
dpkg -s libmono-system-windows-forms4.0-cil >/dev/null 2>&1 || need="$need libmono-system-windows-forms4.0-cil"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
command -v mariadbd >/dev/null || need="$need mariadb-server"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
bash db/setup.sh
export GESTION_CONEXION="server=127.0.0.1;port=3306;database=${DB_NAME:-gestion};uid=gestion;pwd=gestion;SslMode=None;Allow User Variables=True"
export MONO_IOMAP=all
timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/base.Tests "$@"
