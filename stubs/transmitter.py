#!/usr/bin/env python3
"""Stand-in for the temperature transmitter, so that the form has a device to talk to.

It is not the device. It opens a pseudo-terminal, links the other end at a serial port name
(default /dev/ttyUSB0), keeps the transmitter's settings in memory and answers the frames that
src/Form1.vb sends:
  {1, 1} and {1, 14}     device name and version: two header bytes, the text, a NUL byte
  {1, cmd, 1}            read: {1, cmd, 1, data...}
  {1, cmd, 0, data...}   write: stored, echoed, and printed as "write CMD DATA..."
With --echo it sends every byte straight back instead, as a looped-back port does.
"""
import argparse
import os
import pty
import select
import signal
import sys
import tty

# Data bytes that a write of each command carries.
WRITE_LENGTHS = {37: 1, 39: 1, 40: 1, 38: 1, 16: 2, 41: 2, 32: 4}


def main():
    parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    parser.add_argument('port', nargs='?', default='/dev/ttyUSB0')
    parser.add_argument('--name', default='Transmitter')
    parser.add_argument('--version', default='1.0')
    parser.add_argument('--type', type=int, default=1, help='sensor type code, 0 to 10')
    parser.add_argument('--unit', type=int, default=0, help='0 for degC, 1 for degF')
    parser.add_argument('--lower', type=int, default=-150, help='lower limit, degC')
    parser.add_argument('--higher', type=int, default=1370, help='higher limit, degC')
    parser.add_argument('--offset', type=float, default=0.0, help='zero offset, degC')
    parser.add_argument('--serial', type=int, default=1)
    parser.add_argument('--echo', action='store_true', help='send every byte back, as a loopback does')
    args = parser.parse_args()

    lower, higher = args.lower + 270, args.higher + 270
    settings = {
        37: [args.type],
        39: [args.unit],
        32: [lower >> 8, lower & 255, higher >> 8, higher & 255],
        40: [round(args.offset * 10 + 128)],
        16: [args.serial >> 8, args.serial & 255],
    }
    texts = {1: args.name, 14: args.version}

    master, slave = pty.openpty()
    tty.setraw(slave)
    if os.path.islink(args.port):
        os.unlink(args.port)
    os.symlink(os.ttyname(slave), args.port)
    signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
    print('ready', args.port, flush=True)
    try:
        serve(master, settings, texts, args.echo)
    finally:
        os.unlink(args.port)


def serve(master, settings, texts, echo):
    received = bytearray()
    while True:
        select.select([master], [], [])
        received += os.read(master, 1024)
        if echo:
            os.write(master, received)
            received.clear()
        while received:
            if received[0] != 1:
                del received[0]
            elif len(received) < 2:
                break
            elif received[1] in texts:
                os.write(master, bytes(received[:2]) + texts[received[1]].encode('ascii') + b'\0')
                del received[:2]
            elif len(received) < 3:
                break
            elif received[2] == 1:
                cmd = received[1]
                if cmd in settings:
                    os.write(master, bytes([1, cmd, 1] + settings[cmd]))
                del received[:3]
            elif received[2] == 0 and received[1] in WRITE_LENGTHS:
                end = 3 + WRITE_LENGTHS[received[1]]
                if len(received) < end:
                    break
                cmd, data = received[1], list(received[3:end])
                settings[cmd] = data
                print('write', cmd, *data, flush=True)
                os.write(master, bytes(received[:end]))
                del received[:end]
            else:
                del received[0]


if __name__ == '__main__':
    main()
