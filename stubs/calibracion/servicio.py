#!/usr/bin/env python3
# Stand-in for the lab's calibration SOAP web service (Indonet.asmx, the one WSCalibracion.Indonet calls):
# answers InsertarOrdenCalibracion and TolCircTracer only, on 127.0.0.1, from the accounts and tolerance in datos.json.
import json
import os
import sys
import threading
import xml.etree.ElementTree as ET
from datetime import datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.sax.saxutils import escape

NS_SOAP = "http://schemas.xmlsoap.org/soap/envelope/"
NS_SERVICIO = "http://www.lensservices.example/LensServices/Indonet"
CARPETA = os.path.dirname(os.path.abspath(__file__))
FICHERO_DATOS = os.path.join(CARPETA, "datos.json")
FICHERO_PEDIDOS = os.environ.get("CALIBRACION_PEDIDOS", "/tmp/calibracion_pedidos.json")
PUERTO = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get("CALIBRACION_PUERTO", "8095"))
BLOQUEO = threading.Lock()


def LeerDatos():
    with open(FICHERO_DATOS, encoding="utf-8") as f:
        return json.load(f)


def LeerPedidos():
    if not os.path.exists(FICHERO_PEDIDOS):
        return []
    with open(FICHERO_PEDIDOS, encoding="utf-8") as f:
        return json.load(f)


def InsertarOrdenCalibracion(p):
    try:
        usuario = int(p.get("lUsuario", ""))
    except ValueError:
        usuario = None
    cuentas = LeerDatos()["cuentas"]
    if not any(c["usuario"] == usuario and c["password"] == p.get("sPassword", "") for c in cuentas):
        return "Usuario o contraseña incorrectos"
    if not p.get("sFormaOD", "").strip() or not p.get("sFormaOI", "").strip():
        return "Faltan las formas de los dos ojos (OD y OI)"
    with BLOQUEO:
        pedidos = LeerPedidos()
        numero = max([x["numero"] for x in pedidos], default=0) + 1
        pedidos.append({"numero": numero, "fecha": datetime.now().isoformat(timespec="seconds"), "lUsuario": usuario,
                        "sCliente": p.get("sCliente", ""), "sTelefono": p.get("sTelefono", ""),
                        "sFormaOD": p["sFormaOD"], "sFormaOI": p["sFormaOI"]})
        with open(FICHERO_PEDIDOS, "w", encoding="utf-8") as f:
            json.dump(pedidos, f, ensure_ascii=False, indent=1)
    return str(numero)


def TolCircTracer(p):
    return str(LeerDatos()["tolerancia_circunferencia"])


OPERACIONES = {"InsertarOrdenCalibracion": InsertarOrdenCalibracion, "TolCircTracer": TolCircTracer}


class Manejador(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def Responder(self, codigo, cuerpo):
        datos = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body>%s</soap:Body>'
                 '</soap:Envelope>' % (NS_SOAP, cuerpo)).encode("utf-8")
        self.send_response(codigo)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(datos)))
        self.end_headers()
        self.wfile.write(datos)

    def Fallo(self, texto):
        self.Responder(500, "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>%s</faultstring><detail /></soap:Fault>"
                       % escape(texto))

    def do_POST(self):
        peticion = self.rfile.read(int(self.headers.get("Content-Length", 0)))
        if self.path.split("?")[0].lower() != "/indonet.asmx":
            self.send_error(404)
            return
        try:
            cuerpo = ET.fromstring(peticion).find("{%s}Body" % NS_SOAP)
            elemento = cuerpo[0]
        except (ET.ParseError, TypeError, IndexError):
            self.Fallo("Petición SOAP no válida")
            return
        nombre = elemento.tag.replace("{%s}" % NS_SERVICIO, "")
        if nombre not in OPERACIONES:
            self.Fallo("Operación no reconocida: " + elemento.tag)
            return
        parametros = {hijo.tag.replace("{%s}" % NS_SERVICIO, ""): hijo.text or "" for hijo in elemento}
        resultado = OPERACIONES[nombre](parametros)
        self.Responder(200, '<%sResponse xmlns="%s"><%sResult>%s</%sResult></%sResponse>'
                       % (nombre, NS_SERVICIO, nombre, escape(resultado), nombre, nombre))


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", PUERTO), Manejador).serve_forever()
