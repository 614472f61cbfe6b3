#!/usr/bin/env bash
# Stand-in for the update server that AutoUpdate asks (www.updates.example): Debian's
# python3 -m http.server, bound to 127.0.0.1, serving DIR. Put the update in DIR/soft/AutoUpdate/:
# AutoUpdate.txt (line 1 the version a.b.c.d, line 2 the files separated by ';', then the English
# notes, a line '*** FR ***' and the French notes) and the files it lists.
# Usage: bash stubs/serveur-maj.sh DIR [PORT]   (default port 8080)
exec python3 -m http.server "${2:-8080}" --bind 127.0.0.1 --directory "$1"
