#!/bin/sh
# Stand-in for installing Windows' "Microsoft dBASE Driver (*.dbf)" ODBC driver, which can't be had
# here and which no package serves for unixODBC: builds stubs/dbase_odbc.c into a unixODBC driver in
# /usr/local/lib and registers it in /etc/odbcinst.ini under that exact name. Runs as root with no
# input after the unixodbc, unixodbc-dev and libodbc2 packages are installed; safe to run again.
set -e

NAME='Microsoft dBASE Driver (*.dbf)'
LIB=/usr/local/lib/libdbase-standin-odbc.so
HERE=$(cd "$(dirname "$0")" && pwd)

# odbcinst (the registration tool) is its own Debian package; gcc may be missing on a bare machine.
MISSING=
command -v odbcinst >/dev/null || MISSING="$MISSING odbcinst"
command -v gcc >/dev/null || MISSING="$MISSING gcc libc6-dev"
if [ -n "$MISSING" ]; then
    DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $MISSING
fi

gcc -shared -fPIC -O2 -o "$LIB" "$HERE/dbase_odbc.c"

# Drop any earlier registration so the entry is written once, with a usage count of 1.
while odbcinst -q -d -n "$NAME" >/dev/null 2>&1; do
    odbcinst -u -d -n "$NAME" >/dev/null
done
TEMPLATE=$(mktemp)
printf '[%s]\nDescription=dBASE III tables (stand-in)\nDriver=%s\n' "$NAME" "$LIB" >"$TEMPLATE"
odbcinst -i -d -f "$TEMPLATE"
rm -f "$TEMPLATE"
