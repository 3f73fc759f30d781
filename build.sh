#!/usr/bin/env bash
# Builds every part into install/ (the one install folder) and creates install/psec.dat from db/schema.sql when it is missing.
set -e
cd "$(dirname "$0")"
dotnet build Ponto4.sln -c Release -nologo -v q
mkdir -p install
[ -f install/psec.dat ] || sqlite3 install/psec.dat < db/schema.sql
