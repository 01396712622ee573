#!/bin/bash
# Stand-in for the vendor's MySQL servers: local MariaDB + MariaDB ODBC registered as
# "MySQL ODBC 5.1 Driver", vendor host names mapped to 127.0.0.1. Idempotent; run as root.
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
while fuser /var/lib/dpkg/lock-frontend >/dev/null 2>&1; do sleep 2; done
dpkg -s mariadb-server odbc-mariadb unixodbc >/dev/null 2>&1 || \
  DEBIAN_FRONTEND=noninteractive apt-get install -y mariadb-server odbc-mariadb unixodbc
for h in exam-server.example update-server.example registry.example server.example; do
  grep -qE "^[^#]*[[:space:]]$h([[:space:]]|\$)" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done
DRV="$(dpkg -L odbc-mariadb | grep '/libmaodbc\.so$' | head -1)"
if ! grep -q '^\[MySQL ODBC 5.1 Driver\]' /etc/odbcinst.ini 2>/dev/null; then
  printf '\n[MySQL ODBC 5.1 Driver]\nDescription = MariaDB Connector/ODBC (stand-in)\nDriver = %s\nUsageCount = 1\n' "$DRV" >> /etc/odbcinst.ini
fi
# Server-side utf8mb4 default (the code's strings give no charset).
CNF=/etc/mysql/mariadb.conf.d/99-stub-utf8mb4.cnf
if [ ! -f "$CNF" ]; then
  printf '[mysqld]\ncharacter-set-server = utf8mb4\ncollation-server = utf8mb4_unicode_ci\nbind-address = 127.0.0.1\n' > "$CNF"
  mysqladmin ping >/dev/null 2>&1 && service mariadb restart >/dev/null 2>&1 || true
fi
mysqladmin ping >/dev/null 2>&1 || service mariadb start >/dev/null 2>&1 || (mysqld_safe >/dev/null 2>&1 &)
for i in $(seq 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
mysqladmin ping >/dev/null
mysql --default-character-set=utf8mb4 < "$HERE/schema.sql"
echo "stub mariadb ready"
