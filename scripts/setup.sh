#!/usr/bin/env bash
# Idempotent setup: installs what is missing from Debian, starts MariaDB, the local SMTP and FTP
# receivers and CUPS with its PDF printer on 127.0.0.1, and loads the schemas in sql/ once.
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
export HC_RUN=${HC_RUN:-/tmp/hc-run}
mkdir -p "$HC_RUN"

PKGS="mono-complete xvfb xauth mariadb-server mariadb-client python3-aiosmtpd python3-pyftpdlib cups printer-driver-cups-pdf xdotool faketime poppler-utils"
MISSING=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || MISSING="$MISSING $p"; done
command -v npm >/dev/null || MISSING="$MISSING npm"
if [ -n "$MISSING" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $MISSING >/dev/null
fi

# MariaDB on 127.0.0.1 with the table names folded to lower case (the code spells one table in several cases)
cat > /etc/mysql/mariadb.conf.d/99-hc.cnf <<'CNF'
[mysqld]
bind-address = 127.0.0.1
lower_case_table_names = 1
CNF
if mysqladmin -uroot ping >/dev/null 2>&1 && [ "$(mysql -uroot -N -e 'select @@lower_case_table_names')" != 1 ]; then
  mysqladmin -uroot shutdown; sleep 2
fi
if ! mysqladmin -uroot ping >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  (mysqld_safe >/dev/null 2>&1 &)
  for i in $(seq 1 60); do mysqladmin -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
mysql -uroot -e "CREATE USER IF NOT EXISTS 'hc'@'localhost' IDENTIFIED BY 'hc'; CREATE USER IF NOT EXISTS 'hc'@'127.0.0.1' IDENTIFIED BY 'hc'; GRANT ALL ON *.* TO 'hc'@'localhost'; GRANT ALL ON *.* TO 'hc'@'127.0.0.1'; FLUSH PRIVILEGES;"

# SMTP receiver (prints each message it receives) and FTP receiver
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  (setsid /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 >>"$HC_RUN/smtp.log" 2>&1 &)
fi
mkdir -p "$HC_RUN/ftp"
if ! (exec 3<>/dev/tcp/127.0.0.1/2121) 2>/dev/null; then
  (setsid /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$HC_RUN/ftp" -u hc -P hc >>"$HC_RUN/ftp.log" 2>&1 &)
fi
# HTTP receiver for the outside web services (stubs/HttpReceiver): logs each request to http.log
if ! (exec 3<>/dev/tcp/127.0.0.1/8089) 2>/dev/null; then
  dotnet build -v q -nologo stubs/HttpReceiver/HttpReceiver.vbproj -o "$HC_RUN/http" >/dev/null
  (setsid mono "$HC_RUN/http/HttpReceiver.exe" http://127.0.0.1:8089/ "$HC_RUN/http.log" >>"$HC_RUN/http.out" 2>&1 &)
fi

# CUPS with the PDF printer
if ! lpstat -r >/dev/null 2>&1 || lpstat -r 2>&1 | grep -q "not running"; then
  (cupsd >/dev/null 2>&1 || true)
  for i in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
# Mono's file dialog (the COVID job's Procurar...) opens in the desktop folder and stops with a warning where it is missing
mkdir -p "$HOME/Desktop"

# Databases: the club's SQL Server database HC (loaded through the SQL Server stand-in, as sqlcmd would)
# and RenraRen's MySQL admin (renraren) and unit (renraren_unit) databases. HC_RELOAD=1 loads them anew.
if [ "${HC_RELOAD:-0}" = 1 ]; then mysql -uroot -e "DROP DATABASE IF EXISTS HC; DROP DATABASE IF EXISTS renraren; DROP DATABASE IF EXISTS renraren_unit;"; fi
for db in renraren renraren_unit; do
  if ! mysql -uroot -e "USE $db" 2>/dev/null && [ -f "sql/mysql/$db.sql" ]; then
    mysql -uroot -e "CREATE DATABASE $db CHARACTER SET utf8mb4"
    mysql -uroot "$db" < "sql/mysql/$db.sql"
  fi
done
if ! mysql -uroot -e "USE HC" 2>/dev/null && ls sql/sqlserver/*.sql >/dev/null 2>&1; then
  dotnet build -v q -nologo stubs/SqlServer/SqlLoader.vbproj -o "$HC_RUN/loader" >/dev/null
  mysql -uroot -e "CREATE DATABASE HC CHARACTER SET utf8mb4"
  for f in sql/sqlserver/*.sql; do
    mono "$HC_RUN/loader/SqlLoader.exe" "Provider=SQLOLEDB;server=127.0.0.1;uid=hc;pwd=hc;database=HC" "$f" \
      || { mysql -uroot -e "DROP DATABASE HC"; echo "schema $f failed to load" >&2; exit 1; }
  done
fi
