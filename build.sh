#!/usr/bin/env bash
# Builds every part into install/ (the one install folder) and creates install/psec.dat from db/schema.sql when it is missing.
set -e
cd "$(dirname "$0")"
mkdir -p install
gcc -shared -fPIC -O2 -o install/libEasyInner.so stubs/EasyInner/EasyInner.c
dotnet build Ponto4.sln -c Release -nologo -v q
[ -f install/psec.dat ] || sqlite3 install/psec.dat < db/schema.sql
