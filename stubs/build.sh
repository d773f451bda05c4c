#!/bin/bash
# Builds the stand-ins' native libraries, the serial launcher and the placeholder installer into stubs/bin/ (needs gcc and mcs).
set -e
cd "$(dirname "$0")"
mkdir -p bin
gcc -shared -fPIC -O2 -o bin/libkernel32.so kernel32/kernel32.c
gcc -shared -fPIC -O2 -o bin/liblineas_modem.so serie/lineas_modem.c -ldl
gcc -shared -fPIC -O2 -o bin/libdesvio.so serie/desvio.c
mcs -nologo -r:System.Windows.Forms.dll -out:bin/lanzador.exe serie/lanzador.cs
mcs -nologo -out:bin/instalador.exe actualizacion/instalador.cs
