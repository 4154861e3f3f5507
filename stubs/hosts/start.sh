#!/usr/bin/env bash
# Starts the stand-ins for the outside hosts that SYREBEX, hm6 and upd use off Windows (see README):
#   printer          CUPS with the cups-pdf queue "PDF" as default: prints land as PDF files in ~/PDF
#   fonts            fontconfig aliases (fonts.conf) for the Windows Japanese font names -> IPA fonts
#   serial devices   COM<n> (n in $COM_PORTS, default "1 2 3") in the working directory: socat pty pairs;
#                    what the program sends is appended to $STUBS_RUN/COM<n>.log, and what is written to
#                    $STUBS_RUN/COM<n>.dev reaches the program as if the device sent it.  The program runs
#                    with $STUBS_RUN/libserialstub.so (stubs/serial/serialstub.c) in LD_PRELOAD for the
#                    modem lines a pty lacks.
#   mail servers     SMTP 127.0.0.1:2525 (each message a file in $STUBS_RUN/mail/new), POP3 127.0.0.1:2110
#   download server  http://127.0.0.1/ and https://support.example/ (hosts entry, a certificate Mono trusts):
#                    DL/QuickSupport/njcsupport.exe (remote support), DL/QuickSupport/JETCOMP.exe
#                    (database repair), update/hm6.txt + update/salon6upg.zip
#                    (hm6's update server: HKCU\SOFTWARE\MITEBEX\UPDATE URL = http://127.0.0.1/update/)
# (The caller-ID helper NJCCTI.exe is built beside the program: stubs/cti/.)
#
# Usage: stubs/hosts/start.sh [COMMAND ...]
#   with a command: runs it with the stand-ins (and LD_PRELOAD) and stops them after it; its exit code.
#   without: starts them and leaves them running (their process ids in $STUBS_RUN/pids).
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
stubs="$(dirname "$here")"
export STUBS_RUN="${STUBS_RUN:-/tmp/syrebex-stubs}"
COM_PORTS="${COM_PORTS:-1 2 3}"
mkdir -p "$STUBS_RUN"
pids=()
links=()

# ---- packages a fresh machine lacks ----
need=()
[ -x /usr/sbin/cupsd ] || need+=(cups)
[ -x /usr/lib/cups/backend/cups-pdf ] || need+=(printer-driver-cups-pdf)
command -v socat >/dev/null || need+=(socat)
/usr/bin/python3 -c 'import aiosmtpd' 2>/dev/null || need+=(python3-aiosmtpd)
fc-list 2>/dev/null | grep IPAGothic >/dev/null || need+=(fontconfig fonts-ipafont-gothic)
fc-list 2>/dev/null | grep IPAMincho >/dev/null || need+=(fonts-ipafont-mincho)
command -v gcc >/dev/null || need+=(gcc libc6-dev)
command -v openssl >/dev/null || need+=(openssl)
command -v cert-sync >/dev/null || need+=(ca-certificates-mono)
command -v mcs >/dev/null || need+=(mono-devel)
if [ ${#need[@]} -gt 0 ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq
  apt-get install -y -qq --no-install-recommends "${need[@]}" >/dev/null
fi

# ---- printer: cupsd and the cups-pdf queue "PDF" as default ----
lpstat -r 2>/dev/null | grep "is running" >/dev/null || { cupsd; for i in $(seq 50); do lpstat -r 2>/dev/null | grep "is running" >/dev/null && break; sleep 0.2; done; }
lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
cupsenable PDF
cupsaccept PDF

# ---- fonts ----
if [ -w /etc/fonts/conf.d ]; then fontdir=/etc/fonts/conf.d; else fontdir="$HOME/.config/fontconfig/conf.d"; mkdir -p "$fontdir"; fi
cmp -s "$here/fonts.conf" "$fontdir/65-syrebex-windows-fonts.conf" || { cp "$here/fonts.conf" "$fontdir/65-syrebex-windows-fonts.conf"; fc-cache -f >/dev/null 2>&1 || true; }

# ---- serial devices ----
gcc -shared -fPIC -O2 -o "$STUBS_RUN/libserialstub.so" "$stubs/serial/serialstub.c" -ldl
for n in $COM_PORTS; do
  rm -f "COM$n" "$STUBS_RUN/COM$n" "$STUBS_RUN/COM$n.dev"
  socat PTY,link="$STUBS_RUN/COM$n",raw,echo=0 PTY,link="$STUBS_RUN/COM$n.dev",raw,echo=0 & pids+=($!)
  for i in $(seq 50); do [ -e "$STUBS_RUN/COM$n" ] && [ -e "$STUBS_RUN/COM$n.dev" ] && break; sleep 0.1; done
  ln -sf "$(readlink "$STUBS_RUN/COM$n")" "COM$n"; links+=("$PWD/COM$n")
  # the program opens and closes the port: this keeps its side open so that socat stays
  sleep infinity < "$STUBS_RUN/COM$n" & pids+=($!)
  cat "$STUBS_RUN/COM$n.dev" >> "$STUBS_RUN/COM$n.log" & pids+=($!)
done

# ---- mail servers ----
mkdir -p "$STUBS_RUN/mail/tmp" "$STUBS_RUN/mail/new" "$STUBS_RUN/mail/cur"
/usr/bin/python3 "$here/mail.py" "$STUBS_RUN/mail" >> "$STUBS_RUN/mail.log" 2>&1 & pids+=($!)

# ---- download server ----
www="$STUBS_RUN/www"
mkdir -p "$www/DL/QuickSupport" "$www/update"
mcs -nologo -out:"$STUBS_RUN/salon6upg.exe" "$here/downloaded.cs"
cp "$STUBS_RUN/salon6upg.exe" "$www/DL/QuickSupport/njcsupport.exe"
cp "$STUBS_RUN/salon6upg.exe" "$www/DL/QuickSupport/JETCOMP.exe"
echo 999 > "$www/update/hm6.txt"
/usr/bin/python3 -c 'import sys, zipfile; zipfile.ZipFile(sys.argv[1], "w").write(sys.argv[2], "salon6upg.exe")' \
  "$www/update/salon6upg.zip" "$STUBS_RUN/salon6upg.exe"
if [ -w /etc/hosts ]; then grep -q "support.example" /etc/hosts || echo "127.0.0.1 support.example" >> /etc/hosts; fi
/usr/bin/python3 -m http.server 80 --bind 127.0.0.1 --directory "$www" >> "$STUBS_RUN/http.log" 2>&1 & pids+=($!)
# https://support.example/ (support and repair downloads): the same folder over TLS, with a certificate made once on
# this machine and added to Mono's trusted certificates
tls=/var/tmp/syrebex-support-tls
[ -f "$tls/cert.pem" ] || { mkdir -p "$tls"; openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=support.example \
  -addext subjectAltName=DNS:support.example -addext basicConstraints=critical,CA:TRUE \
  -keyout "$tls/key.pem" -out "$tls/cert.pem" 2>/dev/null; cert-sync "$tls/cert.pem" >/dev/null 2>&1 || cert-sync --user "$tls/cert.pem" >/dev/null; }
/usr/bin/python3 -c 'import sys, ssl, functools, http.server as h
s = h.ThreadingHTTPServer(("127.0.0.1", 443), functools.partial(h.SimpleHTTPRequestHandler, directory=sys.argv[1]))
c = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER); c.load_cert_chain(sys.argv[2] + "/cert.pem", sys.argv[2] + "/key.pem")
s.socket = c.wrap_socket(s.socket, server_side=True); s.serve_forever()' "$www" "$tls" >> "$STUBS_RUN/http.log" 2>&1 & pids+=($!)

# the servers are up when their ports answer
for port in 2525 2110 80 443; do
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.1; done
done

if [ $# -eq 0 ]; then
  echo "${pids[*]}" > "$STUBS_RUN/pids"
  echo "stand-ins running (logs in $STUBS_RUN, stop: kill \$(cat $STUBS_RUN/pids));" \
       "run the program with LD_PRELOAD=$STUBS_RUN/libserialstub.so"
  exit 0
fi
trap 'kill "${pids[@]}" 2>/dev/null || true; rm -f "${links[@]}"' EXIT
rc=0
LD_PRELOAD="$STUBS_RUN/libserialstub.so${LD_PRELOAD:+:$LD_PRELOAD}" "$@" || rc=$?
exit $rc
