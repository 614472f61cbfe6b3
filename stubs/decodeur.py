#!/usr/bin/env python3
# Stand-in decoder (test only): a fake timing device that talks to Elite's ChronometresConnexions
# over UDP, in the text line format that ChronometresConnexions reads (no real device frame
# format is in the project). It is no part of the program.
#
#   passing  : index;channel;transponder;time_ms;level;reception;battery;noise  (CR LF)
#   status   : ETAT;index;error;noise;time_ms     (the answer to the ETAT request)
#   commands received from Elite: START (clock := 0), HEURE;ms (clock := ms, time of day),
#                                 STARTCH, STOPCH, ETAT
#
# Elite settings for this device (MySettings.MesChronometres.MonChronometre(i)):
#   ActiverChronometre = True, UtiliserPortCom = False, AdresseIp = 127.0.0.1,
#   PortLocal = 2008 (Elite's port), PortDistant = 2009 (this program's port).
# The two ends must use different ports on one host, and Elite reads only datagrams coming from
# exactly AdresseIp:PortDistant, so this program sends from the port it listens on.
#
# Usage: python3 stubs/decodeur.py [--local 127.0.0.1:2009] [--elite 127.0.0.1:2008] [--index 0]
#            [--canal 1] [--transpondeurs 101,102,103] [--periode 2] [--nombre 0] [--duree 0]
# While it runs, type a transponder number (and optionally a channel: "101 2") and Enter to send
# one passing now; "q" quits.

import argparse
import random
import socket
import sys
import threading
import time


def adresse(texte):
    hote, _, port = texte.rpartition(":")
    return (hote or "127.0.0.1", int(port))


class Decodeur:
    def __init__(self, args):
        self.args = args
        self.sock = socket.socket(socket.AF_INET, socket.SOCK_DGRAM)
        self.sock.bind(adresse(args.local))
        self.elite = adresse(args.elite)
        self.verrou = threading.Lock()
        self.origine = time.monotonic()   # clock 0 = program start until START / HEURE
        self.base_ms = 0
        self.actif = True

    def temps_ms(self):
        with self.verrou:
            return self.base_ms + int((time.monotonic() - self.origine) * 1000)

    def regler(self, ms):
        with self.verrou:
            self.base_ms = ms
            self.origine = time.monotonic()

    def envoyer(self, ligne):
        self.sock.sendto((ligne + "\r\n").encode("ascii"), self.elite)
        print(">", ligne, flush=True)

    def passage(self, transpondeur, canal=None):
        canal = self.args.canal if canal is None else canal
        self.envoyer("%d;%d;%d;%d;%d;%d;%d;%d" % (
            self.args.index, canal, transpondeur, self.temps_ms(),
            random.randint(40, 90), random.randint(1, 5), random.randint(50, 100), self.args.bruit))

    def ecouter(self):
        self.sock.settimeout(0.5)
        while self.actif:
            try:
                donnees, origine = self.sock.recvfrom(2048)
            except socket.timeout:
                continue
            except OSError:
                break
            for ligne in donnees.decode("ascii", "replace").splitlines():
                ligne = ligne.strip()
                if not ligne:
                    continue
                print("<", ligne, "from %s:%d" % origine, flush=True)
                champs = ligne.split(";")
                commande = champs[0].upper()
                if commande == "START":
                    self.regler(0)
                elif commande == "HEURE" and len(champs) > 1 and champs[1].strip().isdigit():
                    self.regler(int(champs[1]))
                elif commande == "ETAT":
                    self.envoyer("ETAT;%d;0;%d;%d" % (self.args.index, self.args.bruit, self.temps_ms()))
                # STARTCH / STOPCH: only shown

    def automatique(self):
        envoyes = 0
        transpondeurs = [int(t) for t in self.args.transpondeurs.split(",") if t.strip()]
        while self.actif and self.args.periode > 0 and transpondeurs:
            time.sleep(self.args.periode)
            if not self.actif:
                break
            self.passage(random.choice(transpondeurs))
            envoyes += 1
            if self.args.nombre and envoyes >= self.args.nombre:
                break


def main():
    p = argparse.ArgumentParser(description="Stand-in timing decoder for Elite (UDP, text lines).")
    p.add_argument("--local", default="127.0.0.1:2009", help="address:port this program uses (Elite's PortDistant)")
    p.add_argument("--elite", default="127.0.0.1:2008", help="Elite's address:port (Elite's PortLocal)")
    p.add_argument("--index", type=int, default=0, help="device index 0..8 written in each line")
    p.add_argument("--canal", type=int, default=1, help="channel of automatic passings (1 = STA)")
    p.add_argument("--transpondeurs", default="101,102,103", help="transponders of automatic passings")
    p.add_argument("--periode", type=float, default=0, help="seconds between automatic passings (0 = none)")
    p.add_argument("--nombre", type=int, default=0, help="stop automatic passings after this many (0 = no limit)")
    p.add_argument("--bruit", type=int, default=10, help="noise level reported")
    p.add_argument("--duree", type=float, default=0, help="quit after this many seconds (0 = on 'q' or end of input)")
    args = p.parse_args()

    d = Decodeur(args)
    print("decodeur: listening on %s, sending to %s:%d" % (args.local, *d.elite), flush=True)
    threading.Thread(target=d.ecouter, daemon=True).start()
    threading.Thread(target=d.automatique, daemon=True).start()

    try:
        if args.duree > 0:
            time.sleep(args.duree)
        else:
            for ligne in sys.stdin:
                ligne = ligne.strip()
                if ligne.lower() == "q":
                    break
                champs = ligne.split()
                if champs and all(c.isdigit() for c in champs[:2]):
                    d.passage(int(champs[0]), int(champs[1]) if len(champs) > 1 else None)
    except KeyboardInterrupt:
        pass
    d.actif = False
    d.sock.close()


if __name__ == "__main__":
    main()
