#!/usr/bin/env bash
# Builds every part and runs the tests under Mono, with the stand-ins of stubs/: a screen, the
# tracer's serial line, the calibration service, the update server, and a fresh folder for the agent's data.
set -euo pipefail
cd "$(dirname "$0")"
raiz=$(pwd)
dotnet build EvsaZa.sln -nologo -v q
bash stubs/build.sh
trap 'kill $(jobs -p) 2>/dev/null || true' EXIT
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :98 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=:98
    for i in $(seq 50); do [ -e /tmp/.X11-unix/X98 ] && break; sleep 0.1; done
fi
rm -f /tmp/ttyAgente /tmp/ttyTrazador
socat pty,raw,echo=0,link=/tmp/ttyAgente pty,raw,echo=0,link=/tmp/ttyTrazador &
export XDG_CONFIG_HOME=$(mktemp -d) CALIBRACION_PEDIDOS=$(mktemp -u).json
python3 stubs/calibracion/servicio.py >/dev/null 2>&1 &
python3 stubs/actualizacion/servidor.py >/dev/null 2>&1 &
sleep 1
# The tests run in the runner's own domain, whose configuration is the program's App.config: under
# Mono, the web service client re-reads the configuration of the entry assembly.
runner=$(mktemp -d)
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$runner/"
cp tests/EvsaZa.Tests/bin/Debug/net48/EvsaZa.Tests.dll.config "$runner/xunit.console.exe.config"
cd tests/EvsaZa.Tests/bin/Debug/net48
set +e
LD_PRELOAD="$raiz/stubs/bin/liblineas_modem.so" LD_LIBRARY_PATH="$raiz/stubs/bin" MONO_IOMAP=all \
    mono "$runner/xunit.console.exe" EvsaZa.Tests.dll -noappdomain -parallel none "$@" | tee /tmp/evsaza-tests.log
rc=${PIPESTATUS[0]}
set -e
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' /tmp/evsaza-tests.log |
  while read -r total errors failed skipped; do
    echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
  done
exit "$rc"
