#!/bin/bash
# Builds and starts Magacinsko under Mono. The first run makes the data folder (MAGACINSKO_DATA,
# default ./data) holding this year's database, made from src/Magacinsko.sql with the first user
# admin / admin, and the path file EVRILIX2005.TXT that the login reads from the working folder.
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
DATA=$(realpath -m "${MAGACINSKO_DATA:-data}")
BAZA="$DATA/Magacinsko$(date +%Y).mdb"
mkdir -p "$DATA"
if [ ! -f "$BAZA" ]; then
  sqlite3 "$BAZA" < src/Magacinsko.sql
  sqlite3 "$BAZA" "INSERT INTO EVRILIXUser VALUES ('admin', 'admin', 1, 'prvi korisnik')"
fi
[ -f "$DATA/EVRILIX2005.TXT" ] || echo "$DATA" > "$DATA/EVRILIX2005.TXT"
cd "$DATA"
# Without a window manager Mono raises no Activated events, which the screens rely on.
command -v openbox >/dev/null && { openbox >/dev/null 2>&1 & }
MONO_IOMAP=all exec mono "$OLDPWD/src/bin/Debug/net48/Magacinsko.exe"
