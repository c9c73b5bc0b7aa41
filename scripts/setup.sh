#!/bin/bash
# Installs what the build, the tests and the program need where it is absent (Mono with its
# WinForms libraries and libgdiplus, Xvfb, MariaDB), starts MariaDB, creates the database and
# the user that the settings file names, and loads src/schema/*.sql into a new database.
# Usage: scripts/setup.sh [--reset]   (--reset drops and reloads the program's database)
set -e
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" -ne 0 ] && SUDO="sudo"
need=()
command -v mono >/dev/null || need+=(mono-complete)
[ -e /usr/lib/mono/4.5/System.Windows.Forms.dll ] || need+=(mono-complete)
ls /usr/lib/libgdiplus.so* /usr/lib/*/libgdiplus.so* >/dev/null 2>&1 || need+=(libgdiplus)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v mysqld >/dev/null || command -v mariadbd >/dev/null || need+=(mariadb-server)
command -v lpadmin >/dev/null && [ -e /usr/lib/cups/backend/cups-pdf ] || need+=(cups printer-driver-cups-pdf)
command -v dotnet >/dev/null || { echo "the .NET SDK (dotnet) is needed to build" >&2; exit 1; }
if [ ${#need[@]} -gt 0 ]; then
  $SUDO apt-get update -qq
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq "${need[@]}" >/dev/null
fi
# The program names its tables in mixed case, as on the Windows MySQL servers it was written
# for, so the server compares table and database names without case.
CNF=/etc/mysql/mariadb.conf.d/99-clinicas.cnf
[ -f $CNF ] || printf '[mysqld]\nlower_case_table_names=1\n' | $SUDO tee $CNF >/dev/null
if [ "$($SUDO mysql -uroot -N -e 'select @@lower_case_table_names' 2>/dev/null)" = "0" ]; then
  $SUDO service mariadb restart >/dev/null 2>&1 || true
fi
if ! mysqladmin ping >/dev/null 2>&1 && ! $SUDO mysqladmin ping >/dev/null 2>&1; then
  $SUDO service mariadb start >/dev/null 2>&1 || ($SUDO mysqld_safe >/dev/null 2>&1 &)
  for i in $(seq 1 60); do $SUDO mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
# Printing under Mono needs an installed printer: a PDF printer named PDF, made the default.
if ! lpstat -r >/dev/null 2>&1 || ! lpstat -r | grep -q "is running"; then ($SUDO cupsd >/dev/null 2>&1 || true); sleep 2; fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  $SUDO lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E && $SUDO lpadmin -d PDF
fi
DB=D3CLINIC_POST
$SUDO mysql -uroot <<SQL
CREATE USER IF NOT EXISTS 'clinicas'@'localhost' IDENTIFIED BY 'clinicas';
CREATE USER IF NOT EXISTS 'clinicas'@'127.0.0.1' IDENTIFIED BY 'clinicas';
GRANT ALL PRIVILEGES ON *.* TO 'clinicas'@'localhost';
GRANT ALL PRIVILEGES ON *.* TO 'clinicas'@'127.0.0.1';
FLUSH PRIVILEGES;
SQL
if [ "$1" = "--reset" ]; then $SUDO mysql -uroot -e "DROP DATABASE IF EXISTS $DB"; fi
if ! $SUDO mysql -uroot -e "USE $DB" >/dev/null 2>&1; then
  $SUDO mysql -uroot -e "CREATE DATABASE $DB"
  cat src/schema/*.sql | $SUDO mysql -uroot $DB
fi
