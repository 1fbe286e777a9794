#!/bin/bash
# The receipt printer PrintTextDocument prints on: Mono prints (and previews) only on a CUPS queue, so this
# starts the CUPS scheduler if it is not running and makes "Recibo" the default queue. Nothing is sent to it
# (the test previews). Needs root and the Debian packages cups-daemon and cups-client.
lpstat -r 2>/dev/null | grep -q "is running" || cupsd
for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
lpstat -p Recibo >/dev/null 2>&1 || lpadmin -p Recibo -E -v ipp://127.0.0.1:631/printers/none
lpadmin -d Recibo
