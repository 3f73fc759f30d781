#!/usr/bin/env bash
# Builds every part into install/ (the one install folder) and creates install/psec.dat from db/schema.sql when it is missing.
set -e
cd "$(dirname "$0")"
mkdir -p install
gcc -shared -fPIC -O2 -o install/libEasyInner.so stubs/EasyInner/EasyInner.c
dotnet build Ponto4.sln -c Release -nologo -v q
# The settings of the online service's plainest Inner terminal (1) and Prisma time clock (2); kept once there.
mkdir -p install/InnerCom install/Prisma
cp -n 010_Ponto4Online/src/InnerCom/config001.ini install/InnerCom/
cp -n 010_Ponto4Online/src/Prisma/00002.cfg install/Prisma/
[ -f install/psec.dat ] || sqlite3 install/psec.dat < db/schema.sql
