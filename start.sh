#!/usr/bin/env bash
# Installs and starts what jalteTix needs (MariaDB with db/schema.sql, CUPS with the PDF printer),
# builds the solution, then runs the program's job named by the arguments, or the tests with "test".
set -e
cd "$(dirname "$0")"
pkgs="mono-complete xvfb xauth mariadb-server cups printer-driver-cups-pdf fonts-nanum sqlite3"
if ! dpkg -s $pkgs >/dev/null 2>&1; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $pkgs
fi
if ! mariadb -e 'SELECT 1' >/dev/null 2>&1; then
    service mariadb start >/dev/null 2>&1 || (mysqld_safe >/dev/null 2>&1 &)
    for i in $(seq 60); do mariadb -e 'SELECT 1' >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb < db/schema.sql
mariadb -e "CREATE USER IF NOT EXISTS 'jaltetix'@'localhost' IDENTIFIED BY 'jaltetix';
            CREATE USER IF NOT EXISTS 'jaltetix'@'127.0.0.1' IDENTIFIED BY 'jaltetix';
            GRANT ALL ON *.* TO 'jaltetix'@'localhost'; GRANT ALL ON *.* TO 'jaltetix'@'127.0.0.1';"
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpoptions -d PDF >/dev/null
dotnet build jalteTix.sln
export MONO_IOMAP=all PATH="$PWD/src/bin:$PATH"   # src/bin holds cmd.exe (stubs/cmd)
if [ "$1" = test ]; then
    set -o pipefail
    xvfb-run -a dotnet test jalteTix.sln | tee /tmp/jaltetix-test.log
    sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\2 passed, \1 failed/p' /tmp/jaltetix-test.log
elif [ -n "$DISPLAY" ]; then
    mono src/bin/jalteTix.exe "$@"
else
    xvfb-run -a mono src/bin/jalteTix.exe "$@"
fi
