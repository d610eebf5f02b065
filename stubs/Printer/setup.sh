#!/usr/bin/env bash
# Sets up the stand-in for the PERMSIntegrator TIFF export printer on CUPS: installs the backend permstiff,
# starts cupsd when it isn't running, adds the queue PERMSIntegrator (a PostScript printer whose jobs the
# backend writes as TIFF files) and makes it the default printer.
# Needs the Debian packages cups cups-client ghostscript; run as root or with sudo.
set -euo pipefail
cd "$(dirname "$0")"
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
$SUDO install -o root -g root -m 0700 permstiff /usr/lib/cups/backend/permstiff
if ! lpstat -r | grep -q "is running"; then
    $SUDO cupsd
    for i in $(seq 1 50); do lpstat -r | grep -q "is running" && break; sleep 0.2; done
fi
$SUDO lpadmin -p PERMSIntegrator -E -v permstiff:/ -m drv:///sample.drv/generic.ppd -o printer-error-policy=abort-job
$SUDO lpadmin -d PERMSIntegrator
lpstat -d -v PERMSIntegrator
