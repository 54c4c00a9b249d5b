#!/usr/bin/python3
"""Stand-in for a Modbus device (a PLC or I/O module) on Modbus TCP, for runs and tests here.

It hands the protocol on to Debian's python3-pymodbus and keeps its own register store:
holding registers, input registers, coils and discrete inputs, addresses 1 to 9999 as the
program numbers them (a tag's I/O address), all 0 unless set with --set. It answers every
unit (slave) address, reads and writes alike, and binds 127.0.0.1 only.

    /usr/bin/python3 stubs/modbus_device.py [--port 5020] [--set ir:1=1234 --set di:3=1 ...]
"""
import argparse

from pymodbus.datastore import ModbusSequentialDataBlock, ModbusServerContext, ModbusSlaveContext
from pymodbus.server import StartTcpServer

parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
parser.add_argument("--port", type=int, default=5020)
parser.add_argument("--set", action="append", default=[], metavar="TABLE:ADDRESS=VALUE",
                    help="TABLE is hr, ir, co or di")
args = parser.parse_args()

tables = {name: ModbusSequentialDataBlock(0, [0] * 10000) for name in ("hr", "ir", "co", "di")}
for item in args.set:
    table, rest = item.split(":", 1)
    address, value = rest.split("=", 1)
    tables[table].setValues(int(address), [int(value)])

device = ModbusSlaveContext(**tables)
StartTcpServer(context=ModbusServerContext(slaves=device, single=True), address=("127.0.0.1", args.port))
