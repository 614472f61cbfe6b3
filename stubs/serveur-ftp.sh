#!/usr/bin/env bash
# Stand-in for the FTP servers Elite sends to and takes from (race files and enduro stage files,
# live internet pages, the FFM licence base, entry lists and results): Debian's pyftpdlib
# (apt-get install python3-pyftpdlib), bound to 127.0.0.1, serving DIR read-write to one user.
# Give Elite host 127.0.0.1, the port, the user and password, passive mode, and a destination
# folder with a leading and a trailing '/' (e.g. /live/ for DIR/live).
# Usage: bash stubs/serveur-ftp.sh DIR [PORT] [USER] [PASSWORD]   (defaults 2121, elite, elite)
exec /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "${2:-2121}" -w -d "$1" -u "${3:-elite}" -P "${4:-elite}"
