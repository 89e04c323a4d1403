#!/usr/bin/env python3
"""Stand-in for the serial weighing indicator (a device, not rebuilt).

Usage: stubs/indikator.py PORT WEIGHT_FILE

It makes a pty linked at PORT and, while a program has the port open, sends five times a second
the weight in WEIGHT_FILE at that moment, zero-padded to 6 digits and followed by "," (the frame
that fIndikator's seeded settings read). Each open gets a fresh pty. Set fIndikator's Port to
PORT and start mono with LD_PRELOAD=stubs/ptymodem.so, which this script builds (ptymodem.c).
"""
import os
import select
import subprocess
import sys
import time
import tty

port, berkas = sys.argv[1], sys.argv[2]
stubs = os.path.dirname(os.path.abspath(__file__))
if not os.path.exists(os.path.join(stubs, "ptymodem.so")):
    subprocess.run(["gcc", "-shared", "-fPIC", "-o", os.path.join(stubs, "ptymodem.so"),
                    os.path.join(stubs, "ptymodem.c"), "-ldl"], check=True)

while True:
    master, slave = os.openpty()
    tty.setraw(slave)
    sementara = port + ".baru"
    if os.path.lexists(sementara):
        os.remove(sementara)
    os.symlink(os.ttyname(slave), sementara)
    os.replace(sementara, port)
    os.close(slave)
    pantau = select.poll()
    pantau.register(master, select.POLLHUP)
    tersambung = False
    while True:
        # POLLHUP while no program has the port open.
        tutup = any(ev & select.POLLHUP for _, ev in pantau.poll(0))
        if tutup and tersambung:
            break
        if not tutup:
            tersambung = True
            try:
                with open(berkas) as f:
                    berat = int(f.read().strip() or 0)
            except (OSError, ValueError):
                berat = 0
            os.write(master, b"%06d," % berat)
        time.sleep(0.2)
    os.close(master)
