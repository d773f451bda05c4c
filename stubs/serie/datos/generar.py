#!/usr/bin/env python3
"""Writes the data files of the tracer stand-in (trazador.py): OMA records as a tracer sends them.

A record: FS, one label per line (CR LF), RS, CRC=<decimal> CR LF, GS. The CRC is CRC-16
(polynomial 0x1021, start 0, most significant bit first) over every byte after FS up to and
including RS. Shape: an ellipse 50 x 40 mm, 400 radii per eye in hundredths of a millimetre.
"""
import math
import os

FS, GS, RS, CRLF = b"\x1c", b"\x1d", b"\x1e", b"\r\n"
PUNTOS = 400


def crc16(datos):
    crc = 0
    for b in datos:
        crc ^= b << 8
        for _ in range(8):
            crc = ((crc << 1) ^ 0x1021) if crc & 0x8000 else crc << 1
            crc &= 0xFFFF
    return crc


def radios():
    a, b = 2500.0, 2000.0
    return [round(a * b / math.hypot(b * math.cos(t), a * math.sin(t)))
            for t in (2 * math.pi * i / PUNTOS for i in range(PUNTOS))]


def perimetro():
    a, b = 25.0, 20.0
    return math.pi * (3 * (a + b) - math.sqrt((3 * a + b) * (a + 3 * b)))


def ascii_r(valores):
    """R= lines of 10 absolute values (point format 1)."""
    return [b"R=" + ";".join(map(str, valores[i:i + 10])).encode() for i in range(0, len(valores), 10)]


# Bytes the agent's decoder or checksum treat apart (ACK, CR, ESC, FS, RS); in the differences
# also 0x80, the mark of a new absolute value. They go escaped: ESC, then the byte plus 128.
ESPECIALES = {0x06, 0x0D, 0x1B, 0x1C, 0x1E}


def escapar(b, especiales):
    return bytes([0x1B, (b + 128) & 0xFF]) if b in especiales else bytes([b])


def binario_r(valores):
    """One R= line in point format 3: first value absolute (low, high byte), then differences."""
    datos = escapar(valores[0] & 0xFF, ESPECIALES) + escapar(valores[0] >> 8, ESPECIALES)
    for anterior, v in zip(valores, valores[1:]):
        assert -127 <= v - anterior <= 127
        datos += escapar((v - anterior) & 0xFF, ESPECIALES | {0x80})
    return [b"R=" + datos]


def registro(job, formato, lineas_r, derecho, izquierdo, crc_mal=False, circ=True):
    c = "%.2f" % perimetro()
    lineas = [b"REQ=TRC", b'JOB="%s"' % job.encode(), b"DBL=18.00", b"HBOX=50.00;50.00",
              b"VBOX=40.00;40.00", ("CIRC=%s;%s" % (c, c)).encode(), b"FCRV=4.00;4.00"]
    if not circ:
        lineas.remove(("CIRC=%s;%s" % (c, c)).encode())
    lineas += [b"TRCFMT=%d;%d;E;R;F" % (formato, PUNTOS)] + lineas_r(derecho)
    lineas += [b"TRCFMT=%d;%d;E;L;F" % (formato, PUNTOS)] + lineas_r(izquierdo)
    cuerpo = b"".join(l + CRLF for l in lineas) + RS
    return FS + cuerpo + b"CRC=%d" % ((crc16(cuerpo) + crc_mal) & 0xFFFF) + CRLF + GS


if __name__ == "__main__":
    aqui = os.path.dirname(os.path.abspath(__file__))
    r = radios()
    salto = r[:100] + [r[100] + 300] + r[101:]
    ficheros = {
        "topcon_fr50.txt": registro("T0001", 1, ascii_r, r, r),
        "topcon_fr50_salto.txt": registro("T0002", 1, ascii_r, salto, r),
        "topcon_fr50_crc_malo.txt": registro("T0003", 1, ascii_r, r, r, crc_mal=True),
        "topcon_fr50_sin_circ.txt": registro("T0004", 1, ascii_r, r, r, circ=False),
        "briot.bin": registro("B0001", 3, binario_r, r, r),
    }
    for nombre, datos in ficheros.items():
        with open(os.path.join(aqui, nombre), "wb") as f:
            f.write(datos)
