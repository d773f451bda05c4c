#!/usr/bin/env python3
"""Stand-in for a frame tracer on the serial line: on its end of a pseudo-terminal pair it sends
the messages of a data file (each FS ... GS), prints the agent's reply to each, and acknowledges
an accepted reply with ACK. With no file it only prints what the agent sends.

  python3 trazador.py [--puerto /tmp/ttyTrazador] [--espera 30] [fichero ...]

Exit status: 0 every message acknowledged (or, listening, something arrived), 1 a message refused
(NAK), 2 no reply in time.
"""
import argparse
import os
import select
import sys
import time

ACK, NAK, FS, GS = 0x06, 0x15, 0x1C, 0x1D
NOMBRES = {0x06: "<ACK>", 0x15: "<NAK>", 0x1C: "<START>", 0x1D: "<STOP>", 0x1E: "<RS>",
           0x0D: "<CR>", 0x0A: "<LF>"}


def legible(datos):
    return "".join(NOMBRES.get(b, chr(b) if 32 <= b < 127 else "<%02X>" % b) for b in datos)


def recibir(fd, espera, hasta_fin):
    """Reads until the end of a reply (GS, or a bare NAK line) or until espera seconds pass."""
    datos, limite = b"", time.time() + espera
    while time.time() < limite:
        if select.select([fd], [], [], 0.1)[0]:
            datos += os.read(fd, 4096)
            if hasta_fin and (GS in datos or datos.lstrip(b"\r\n").startswith(bytes([NAK]))):
                # what the agent writes after GS (a line break) comes right behind
                time.sleep(0.2)
                while select.select([fd], [], [], 0)[0]:
                    datos += os.read(fd, 4096)
                break
    return datos


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--puerto", default="/tmp/ttyTrazador")
    p.add_argument("--espera", type=float, default=30)
    p.add_argument("ficheros", nargs="*")
    a = p.parse_args()
    fd = os.open(a.puerto, os.O_RDWR | os.O_NOCTTY)
    if not a.ficheros:
        datos = recibir(fd, a.espera, False)
        print("RECIBIDO " + legible(datos))
        return 0 if datos else 2
    for fichero in a.ficheros:
        with open(fichero, "rb") as f:
            contenido = f.read()
        for mensaje in contenido.split(bytes([GS]))[:-1]:
            mensaje += bytes([GS])
            os.write(fd, mensaje)
            print("ENVIADO %s: %d bytes" % (os.path.basename(fichero), len(mensaje)))
            respuesta = recibir(fd, a.espera, True)
            print("RECIBIDO " + legible(respuesta))
            sys.stdout.flush()
            if not respuesta:
                return 2
            if not respuesta.startswith(bytes([ACK])):
                return 1
            os.write(fd, bytes([ACK]))
            print("ENVIADO <ACK>")
            resto = recibir(fd, 1.5, False)
            if resto:
                print("RECIBIDO " + legible(resto))
    return 0


if __name__ == "__main__":
    sys.exit(main())
