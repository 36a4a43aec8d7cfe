#!/usr/bin/env bash
# Sets up the MYOB stand-in: builds the stand-in driver (myobodbc.c, over Debian's SQLite ODBC
# driver) into bin/ beside this script, registers it with unixODBC under the MYOB ODBC driver names
# the sync settings offer, and, given a file name, makes a new stand-in company file there from
# MYOB.sql. Needs the Debian packages unixodbc, libsqliteodbc, gcc and (for the company file) sqlite3.
#   bash stubs/MYOB/setup.sh [company-file]
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
sqliteodbc="$(dpkg -L libsqliteodbc | grep '/libsqlite3odbc\.so$' | head -1)"
mkdir -p "$here/bin"
gcc -shared -fPIC -O2 -o "$here/bin/libmyobodbc.so" "$here/myobodbc.c" \
  -L"$(dirname "$sqliteodbc")" -Wl,-rpath,"$(dirname "$sqliteodbc")" -Wl,--no-as-needed -l:libsqlite3odbc.so -ldl
for name in MYOB_ODBC_AU7 MYOB_ODBC_NZ7 MYOAU0801 MYOB_ODBC; do
  printf '[%s]\nDescription=MYOB stand-in (SQLite company file)\nDriver=%s\n' "$name" "$here/bin/libmyobodbc.so" \
    | odbcinst -i -d -r >/dev/null
done
if [ $# -ge 1 ]; then
  rm -f "$1"
  sqlite3 "$1" < "$here/MYOB.sql"
  echo "MYOB stand-in company file: $1"
fi
