#!/bin/bash
# Starts the tray agent (011_Ponto4OnlineAgente) from the install folder under Xvfb.
#   ./start-agente.sh      starts with the window shown
#   ./start-agente.sh 1    starts minimized to the tray
# Other arguments pass through. DISPLAY defaults to :99, where an Xvfb is started if none runs.
# The runtime is linked as "Ponto4Online_Agente" in the install folder: Mono names a process after
# its runtime binary, and the agent's single-instance check looks for that process name.
cd "$(dirname "$0")/install" || exit 1
export DISPLAY="${DISPLAY:-:99}" MONO_IOMAP=all
if [ ! -e "/tmp/.X11-unix/X${DISPLAY#:}" ]; then
    Xvfb "$DISPLAY" -screen 0 800x600x24 -nolisten tcp >/dev/null 2>&1 &
    sleep 1
fi
runtime="$(readlink -f "$(command -v mono)")"
[ Ponto4Online_Agente -ef "$runtime" ] || ln -f "$runtime" Ponto4Online_Agente 2>/dev/null || cp -f "$runtime" Ponto4Online_Agente
exec ./Ponto4Online_Agente Ponto4Online_Agente.exe "$@"
