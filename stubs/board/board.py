#!/usr/bin/python3
"""Stand-in for the expansion board (a device): a Modbus RTU slave on a serial line.

One register space for functions 03, 04, 06 and 16. Registers are numbered 1-based as the
program numbers them (register n is wire address n-1). It starts with the identity registers
the program reads: 405 = codigoPlaca * 100 + printed-board version, 406 = firmware * 100,
407 = mode (23228 programming, any other value RUN). It answers only its own slave id.
"""
import argparse
import logging
import os
import threading
import time

from pymodbus.datastore import ModbusSequentialDataBlock, ModbusServerContext, ModbusSlaveContext
from pymodbus.server import StartSerialServer
from pymodbus.transaction import ModbusRtuFramer

PROGRAMACION = 23228

parser = argparse.ArgumentParser(description=__doc__)
parser.add_argument("--port", required=True)
parser.add_argument("--id", type=int, default=1, help="slave id")
parser.add_argument("--codigo", type=int, default=12, help="codigoPlaca")
parser.add_argument("--impreso", type=int, default=3, help="printed-board version")
parser.add_argument("--firmware", type=float, default=1.53, help="firmware version")
parser.add_argument("--modo", type=int, default=PROGRAMACION, help="register 407")
parser.add_argument("--cambios", help='file polled every 0.5 s for "register=value" pairs to set, removed once applied')
args = parser.parse_args()

logging.basicConfig(level=logging.ERROR)
registros = ModbusSequentialDataBlock(0, [0] * 65536)
registros.setValues(404, [args.codigo * 100 + args.impreso, round(args.firmware * 100), args.modo])


def aplica_cambios():
    """Sets the registers named in the --cambios file while the board runs."""
    while True:
        time.sleep(0.5)
        if os.path.exists(args.cambios):
            with open(args.cambios) as f:
                pares = f.read().split()
            os.remove(args.cambios)
            for par in pares:
                registro, valor = (int(x) for x in par.split("="))
                registros.setValues(registro - 1, [valor & 0xFFFF])


if args.cambios:
    threading.Thread(target=aplica_cambios, daemon=True).start()
esclavo = ModbusSlaveContext(hr=registros, ir=registros, zero_mode=True)
StartSerialServer(
    context=ModbusServerContext(slaves={args.id: esclavo}, single=False),
    framer=ModbusRtuFramer,
    port=args.port,
    baudrate=9600,
    ignore_missing_slaves=True,
)
