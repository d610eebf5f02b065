#!/usr/bin/env bash
# Registers the stand-ins for the desktop's programs that 003 hands a file or an address to (Mono's
# Process.Start hands such names to xdg-open): the Acrobat Reader stand-in (stubs/AcrobatReader) opens PDFs
# and the mail client stand-in (stubs/MailClient) opens mailto addresses. It writes a desktop entry for each
# into the user's applications folder (~/.local/share/applications) and makes them the defaults for
# application/pdf and x-scheme-handler/mailto with xdg-mime (~/.config/mimeapps.list).
# Run it as the user who starts 003 (CI: root), after the build; needs the Debian package xdg-utils.
# The entries name the built programs by their full path, so that path holds no spaces.
set -euo pipefail
cd "$(dirname "$0")/.."
sApplications="${XDG_DATA_HOME:-$HOME/.local/share}/applications"
mkdir -p "$sApplications"

# entry <desktop file> <name> <program> <argument code> <MIME type>
entry() {
    printf '[Desktop Entry]\nType=Application\nName=%s\nExec=mono %s %s\nMimeType=%s;\nNoDisplay=true\n' \
        "$2" "$PWD/$3" "$4" "$5" > "$sApplications/$1"
    xdg-mime default "$1" "$5"
    echo "$5: $(xdg-mime query default "$5")"
}
entry permsintegrator-acrord32.desktop "Acrobat Reader (stand-in)" AcrobatReader/bin/Debug/net48/AcroRd32.exe %f application/pdf
entry permsintegrator-mailclient.desktop "Mail client (stand-in)" MailClient/bin/Debug/net48/MailClient.exe %u x-scheme-handler/mailto
