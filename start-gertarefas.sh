#!/usr/bin/env bash
# Starts the task service "Ponto4GerTarefas" under mono-service from the install folder (build it first: bash build.sh).
# Stop it with: kill $(cat install/Ponto4GerTarefas.lock)    Extra arguments go to mono-service (e.g. --no-daemon).
set -e
cd "$(dirname "$0")/install"
export MONO_IOMAP=all
# The service reads the short date pattern of the default user profile when it starts, as Windows holds it;
# Mono keeps HKEY_USERS in its registry store (MONO_REGISTRY_PATH, else /etc/mono/registry).
reg="${MONO_REGISTRY_PATH:-/etc/mono/registry}/Users/.default/control panel/international"
if ! grep -qs 'name="sShortDate"' "$reg/values.xml"; then
  mkdir -p "$reg"
  printf '<values>\n<value name="sShortDate"\ntype="string">dd/MM/yyyy</value>\n</values>\n' > "$reg/values.xml"
fi
[ -f psec.dat ] || sqlite3 psec.dat < ../db/schema.sql
exec mono-service -l:"$PWD/Ponto4GerTarefas.lock" -m:Ponto4GerTarefas "$@" Ponto4GerTarefas.exe
