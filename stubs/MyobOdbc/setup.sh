#!/bin/sh
# Stand-in for the MYOB ODBC driver install: builds the ODBC layer over SQLite's ODBC driver,
# registers it with unixODBC under the MYOB driver names, and makes a sample company file.
# Usage: setup.sh [company-file]   (default: ~/.local/share/Cyvorix/MyobSample/Sample.myo)
# Needs: unixodbc unixodbc-dev libsqliteodbc sqlite3 gcc; registering drivers needs write access to
# the unixODBC driver list (odbcinst -j), i.e. root on a standard install.
set -e
here=$(cd "$(dirname "$0")" && pwd)
company=${1:-$HOME/.local/share/Cyvorix/MyobSample/Sample.myo}

# SQLite's ODBC driver as this machine installs it (the folder differs between architectures).
real=$(dpkg -L libsqliteodbc 2>/dev/null | grep '/libsqlite3odbc\.so$' | head -n 1)
[ -n "$real" ] || real=$(find /usr/lib /usr/local/lib -name libsqlite3odbc.so 2>/dev/null | head -n 1)
[ -n "$real" ] || { echo "setup.sh: libsqlite3odbc.so not found (install libsqliteodbc)" >&2; exit 1; }
libdir=$(dirname "$real")

out=${XDG_DATA_HOME:-$HOME/.local/share}/Cyvorix/MyobOdbc
mkdir -p "$out"
gcc -shared -fPIC -O2 -o "$out/libmyobodbc.so" "$here/myobodbc.c" -DREAL_DRIVER="\"$real\"" \
    -Wl,--no-as-needed "$real" -Wl,-rpath,"$libdir" -ldl

for name in MYOAU0801 MYOAU0901 MYOAU1001 MYONZ0801 MYONZ0901; do
    odbcinst -u -d -n "$name" >/dev/null 2>&1 || true
    printf '[%s]\nDescription=MYOB ODBC driver stand-in (SQLite)\nDriver=%s\nSetup=%s\n' \
        "$name" "$out/libmyobodbc.so" "$out/libmyobodbc.so" | odbcinst -i -d -r >/dev/null
done

# The sample company file, and beside it the file the connection names as the MYOB program
# (HOST_EXE_PATH must point to an existing file).
mkdir -p "$(dirname "$company")"
rm -f "$company"
cat "$here/schema.sql" "$here/sample.sql" | sqlite3 "$company"
[ -e "$(dirname "$company")/myobp.exe" ] || : > "$(dirname "$company")/myobp.exe"
echo "MYOB ODBC stand-in ready: drivers MYOAU0801 MYOAU0901 MYOAU1001 MYONZ0801 MYONZ0901; company file $company"
