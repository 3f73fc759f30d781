#!/usr/bin/env bash
# Starts the online service "Ponto4Online" under mono-service from the install folder (build it first: bash build.sh).
# Stop it with: kill $(cat install/Ponto4Online.lock)    Extra arguments go to mono-service (e.g. --no-daemon).
set -e
cd "$(dirname "$0")/install"
export MONO_IOMAP=all
# Online reads the short date pattern of the default user profile when it starts, as Windows holds it;
# Mono keeps HKEY_USERS in its registry store (MONO_REGISTRY_PATH, else /etc/mono/registry).
reg="${MONO_REGISTRY_PATH:-/etc/mono/registry}/Users/.default/control panel/international"
if [ ! -f "$reg/values.xml" ]; then
  mkdir -p "$reg"
  printf '<values>\n<value name="sShortDate"\ntype="string">dd/MM/yyyy</value>\n</values>\n' > "$reg/values.xml"
fi
[ -f psec.dat ] || sqlite3 psec.dat < ../db/schema.sql
# The WCF endpoint on this machine's loopback unless configs already name its address.
sqlite3 psec.dat "insert into configs (nome, valor) select 'IPServidor', '127.0.0.1' where not exists (select 1 from configs where nome in ('IPServidor', 'IPServidorManual'))"
# Application.DoEvents, which the device operations call, needs a display under Mono: a virtual one when there is none.
if [ -z "$DISPLAY" ] && command -v Xvfb >/dev/null; then
  Xvfb :94 -screen 0 640x480x8 >/dev/null 2>&1 &
  export DISPLAY=:94
fi
exec mono-service -l:"$PWD/Ponto4Online.lock" -m:Ponto4Online "$@" Ponto4Online.exe
