#!/usr/bin/env python3
# Stand-in for the server where new versions of the agent are published (App.config's URLVersiones,
# which clsVersionesElrelix reads): on 127.0.0.1 it serves a folder holding version.txt, the file
# name of the latest installer (AgenteTrazador_WISE-1.0.0.exe: the digits after WISE- are its
# version), and the installer of that name. A PUT publishes a file in the folder, as a release does.
# The folder is $ACTUALIZACION_CARPETA (default: a new temporary folder); one with nothing published
# yet gets version.txt of this folder and, under the name it gives, the placeholder installer
# stubs/bin/instalador.exe (stubs/build.sh builds it from instalador.cs).
# Use: servidor.py [port]      (default $ACTUALIZACION_PUERTO or 8099)
import os
import shutil
import sys
import tempfile
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import unquote, urlparse

CARPETA_STUB = os.path.dirname(os.path.abspath(__file__))
INSTALADOR = os.path.join(os.path.dirname(CARPETA_STUB), "bin", "instalador.exe")
PUERTO = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get("ACTUALIZACION_PUERTO", "8099"))
CARPETA = os.environ.get("ACTUALIZACION_CARPETA") or tempfile.mkdtemp(prefix="actualizacion_")


def Publicar():
    os.makedirs(CARPETA, exist_ok=True)
    if os.path.exists(os.path.join(CARPETA, "version.txt")):
        return
    with open(os.path.join(CARPETA_STUB, "version.txt"), encoding="utf-8") as f:
        nombre = f.read().strip()
    # No line end: the agent puts the text as read after the address to download the installer.
    with open(os.path.join(CARPETA, "version.txt"), "w", encoding="utf-8") as f:
        f.write(nombre)
    if os.path.exists(INSTALADOR):
        shutil.copyfile(INSTALADOR, os.path.join(CARPETA, nombre))


class Servidor(BaseHTTPRequestHandler):
    def Fichero(self):
        return os.path.join(CARPETA, os.path.basename(unquote(urlparse(self.path).path)))

    def do_GET(self):
        fichero = self.Fichero()
        if not os.path.isfile(fichero):
            self.send_error(404)
            return
        with open(fichero, "rb") as f:
            datos = f.read()
        self.send_response(200)
        self.send_header("Content-Type", "application/octet-stream")
        self.send_header("Content-Length", str(len(datos)))
        self.end_headers()
        self.wfile.write(datos)

    def do_PUT(self):
        datos = self.rfile.read(int(self.headers.get("Content-Length", "0")))
        with open(self.Fichero(), "wb") as f:
            f.write(datos)
        self.send_response(201)
        self.send_header("Content-Length", "0")
        self.end_headers()

    def log_message(self, formato, *args):
        sys.stderr.write("actualizacion: " + (formato % args) + "\n")


if __name__ == "__main__":
    Publicar()
    print("Versiones publicadas en", CARPETA, "- http://127.0.0.1:%d/versiones/version.txt" % PUERTO, flush=True)
    ThreadingHTTPServer(("127.0.0.1", PUERTO), Servidor).serve_forever()
