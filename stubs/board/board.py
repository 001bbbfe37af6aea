#!/usr/bin/python3
"""Stand-in for the expansion board (a device): a Modbus RTU slave on a serial line.

One register space for functions 03, 04, 06 and 16. Registers are numbered 1-based as the
program numbers them (register n is wire address n-1). It starts with the identity registers
the program reads: 405 = codigoPlaca * 100 + printed-board version, 406 = firmware * 100,
407 = mode (23228 programming, any other value RUN). It answers only its own slave id.
"""
import argparse
import logging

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
args = parser.parse_args()

logging.basicConfig(level=logging.ERROR)
registros = ModbusSequentialDataBlock(0, [0] * 1000)
registros.setValues(404, [args.codigo * 100 + args.impreso, round(args.firmware * 100), args.modo])
esclavo = ModbusSlaveContext(hr=registros, ir=registros, zero_mode=True)
StartSerialServer(
    context=ModbusServerContext(slaves={args.id: esclavo}, single=False),
    framer=ModbusRtuFramer,
    port=args.port,
    baudrate=9600,
    ignore_missing_slaves=True,
)
