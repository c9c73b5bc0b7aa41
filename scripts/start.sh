#!/bin/bash
# Builds the program and starts it under Xvfb on the local MariaDB database that the settings
# file (Center\eLoad.ini beside the program) names. DISPLAY set: it uses that display instead.
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
dotnet build src/Clinicas.vbproj -c Release -nologo -v q
cd src/bin/Release/net48
# The settings file's folders: PATH1 (data), PATH2 (copies) and PATH3 (where the backup finds
# mysqldump.exe and mysql.exe).
mkdir -p Datos/copias mysql Update
ln -sf "$(command -v mariadb-dump || command -v mysqldump)" mysql/mysqldump.exe
ln -sf "$(command -v mariadb || command -v mysql)" mysql/mysql.exe
export LANG=es_ES.UTF-8 MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono Clinicas.exe; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono Clinicas.exe; fi
