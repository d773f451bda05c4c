#!/bin/bash
# Starts the agent with the stand-ins: a screen (Xvfb, with a tray) when DISPLAY is unset, the serial pair
# /tmp/ttyAgente (the agent's port) <-> /tmp/ttyTrazador (the tracer stand-in's end), the
# calibration service and update server stand-ins, and the agent through the serial launcher.
# Use: stubs/arrancar.sh [path/EvsaZaAgenteTrazador.exe]
STUBS="$(cd "$(dirname "$0")" && pwd)"
RAIZ="$(dirname "$STUBS")"
EXE="$(readlink -f "${1:-$RAIZ/001_EvsaZaAgenteTrazador/src/bin/Debug/net48/EvsaZaAgenteTrazador.exe}")"
[ -f "$EXE" ] || { echo "No está el programa: $EXE" >&2; exit 1; }
bash "$STUBS/build.sh" || exit 1
trap 'kill $(jobs -p) 2>/dev/null' EXIT
trap 'exit 143' INT TERM
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=:99
    for i in $(seq 50); do [ -e /tmp/.X11-unix/X99 ] && break; sleep 0.1; done
    # The agent lives in the system tray: a tray for its icon.
    command -v trayer >/dev/null && trayer --edge top --align right --widthtype request --height 24 &
fi
rm -f /tmp/ttyAgente /tmp/ttyTrazador
socat pty,raw,echo=0,link=/tmp/ttyAgente pty,raw,echo=0,link=/tmp/ttyTrazador &
for i in $(seq 50); do [ -e /tmp/ttyAgente ] && [ -e /tmp/ttyTrazador ] && break; sleep 0.1; done
cd "$RAIZ"
python3 "$STUBS/calibracion/servicio.py" &
python3 "$STUBS/actualizacion/servidor.py" &
cp "$STUBS/bin/lanzador.exe" "$STUBS/bin/libdesvio.so" "$(dirname "$EXE")/"
cd "$(dirname "$EXE")"
LD_PRELOAD="$STUBS/bin/liblineas_modem.so" LD_LIBRARY_PATH="$STUBS/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" \
    MONO_IOMAP=all mono lanzador.exe "$EXE" &
wait $!
