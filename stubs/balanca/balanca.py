#!/usr/bin/env python3
# Stand-in for the checkout scale (a serial device), not a real driver: it opens a pseudo-terminal, links it at the
# path given (the BalancaCheckoutPorta setting), and answers each ENQ (0x05) with STX, the weight in kg, ETX.
# Usage: balanca.py [port-path] [weight-kg]   (defaults: /tmp/frentecaixa-balanca 1.250)
import os, pty, sys, tty

link = sys.argv[1] if len(sys.argv) > 1 else "/tmp/frentecaixa-balanca"
peso = float(sys.argv[2]) if len(sys.argv) > 2 else 1.250
master, slave = pty.openpty()
tty.setraw(master)
if os.path.lexists(link):
    os.remove(link)
os.symlink(os.ttyname(slave), link)
try:
    while True:
        if b"\x05" in os.read(master, 64):
            os.write(master, b"\x02%06.3f\x03" % peso)
finally:
    os.remove(link)
