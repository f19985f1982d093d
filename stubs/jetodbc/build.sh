#!/bin/sh
# Builds the Access ODBC driver stand-in into stubs/jetodbc/out/ and writes out/odbcinst.ini there,
# so that ODBCSYSINI=<that folder> registers it as "Microsoft Access Driver (*.mdb)".
# Needs gcc, unixodbc-dev and libsqliteodbc.
set -e
cd "$(dirname "$0")"
sqlite=$(ls /usr/lib/*/odbc/libsqlite3odbc.so /usr/lib/odbc/libsqlite3odbc.so 2>/dev/null | head -n 1)
[ -n "$sqlite" ] || { echo "libsqlite3odbc.so not found: install libsqliteodbc" >&2; exit 1; }
mkdir -p out
gcc -shared -fPIC -O2 -Wall -o out/libjetodbc.so jetodbc.c \
    -Wl,--no-as-needed "$sqlite" -Wl,-rpath,"$(dirname "$sqlite")" -ldl
printf '[Microsoft Access Driver (*.mdb)]\nDescription=Access ODBC driver stand-in over SQLite\nDriver=%s\n' \
    "$PWD/out/libjetodbc.so" > out/odbcinst.ini
