#!/usr/bin/env bash
# Starts every host the program talks to, on this machine; running it again is harmless.
# prosody (XMPP), the center stand-in with the Yahoo! Messenger stand-in, the news site and the
# CUPS printer that writes PDF files. Logs go to /tmp/lannemex-hosts.
set -euo pipefail
cd "$(dirname "$0")"
stubs=$PWD
run=/tmp/lannemex-hosts
mkdir -p "$run/prosody"
open_port() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

# Host names the program uses, pointed at this machine.
grep -q "lannemex-hosts" /etc/hosts || echo "127.0.0.1 scs.msg.yahoo.com news.example # lannemex-hosts" >> /etc/hosts

# XMPP server with the outlet accounts and the center's account.
cfg="$stubs/prosody/prosody.cfg.lua"
prosodyctl --config "$cfg" status >/dev/null 2>&1 || prosodyctl --config "$cfg" start >/dev/null 2>&1
for i in $(seq 50); do open_port 5222 && break; sleep 0.2; done
prosodyctl --config "$cfg" register outlet localhost rahasia
prosodyctl --config "$cfg" register outlet2 localhost rahasia2
prosodyctl --config "$cfg" register servicedesk xmpp.jp pusat

# News site: the static folder stubs/news of this checkout on port 80, started anew.
if [ -f "$run/news.pid" ]; then kill "$(cat "$run/news.pid")" 2>/dev/null || true; fi
for i in $(seq 50); do open_port 80 || break; sleep 0.2; done
nohup busybox httpd -f -p 127.0.0.1:80 -h "$stubs/news" >/dev/null 2>&1 & echo $! > "$run/news.pid"

# Printer: cups with a cups-pdf queue as the default printer.
cups_up() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
cups_up || cupsd
for i in $(seq 50); do cups_up && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF

# Center stand-in, started anew with the state of data.txt.
dotnet build "$stubs/Center/Center.vbproj" -v q -nologo >/dev/null
if [ -f "$run/center.pid" ]; then kill "$(cat "$run/center.pid")" 2>/dev/null || true; fi
for i in $(seq 50); do open_port 5050 || break; sleep 0.2; done
nohup mono "$stubs/Center/bin/Debug/net48/Center.exe" "$stubs/Center/data.txt" > "$run/center.log" 2>&1 &
echo $! > "$run/center.pid"
for i in $(seq 100); do grep -q "XMPP session started" "$run/center.log" && break; sleep 0.2; done
grep -q "XMPP session started" "$run/center.log" || { cat "$run/center.log"; exit 1; }
echo "hosts: ready"
