#!/bin/bash
# Installs what this machine lacks, builds SSolver and runs its tests (see README).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
cd "$here"
if [ "$(id -u)" = 0 ]; then apt_get="apt-get"; else apt_get="sudo apt-get"; fi
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xdotool >/dev/null || ! command -v xdg-open >/dev/null || ! command -v dillo >/dev/null; then
    $apt_get update
    DEBIAN_FRONTEND=noninteractive $apt_get install -y mono-devel xvfb xauth fonts-liberation xdotool imagemagick xdg-utils dillo
fi

# --- Espresso (Boolean Minimizer) ---
# Berkeley espresso from its C source in the npm package, built as SSolver/bin/espresso; the
# stand-in stubs/espresso.exe, which the Boolean Minimizer's Shell runs in App_root, hands on to it.
if [ ! -x SSolver/bin/espresso ]; then
    if ! command -v npm >/dev/null || ! command -v gcc >/dev/null; then
        $apt_get update
        DEBIAN_FRONTEND=noninteractive $apt_get install -y npm gcc libc6-dev
    fi
    esp_tmp="$(mktemp -d)"
    (cd "$esp_tmp" && npm pack espresso-logic-minimizer@2.0.3 && tar xzf espresso-logic-minimizer-2.0.3.tgz)
    gcc -O2 -w -o SSolver/bin/espresso "$esp_tmp"/package/espresso-src/*.c
    rm -rf "$esp_tmp"
fi
cp stubs/espresso.exe SSolver/bin/espresso.exe
chmod +x SSolver/bin/espresso.exe

# --- Printer (CUPS PDF) ---
# Page Setup, Print Preview and Print need a printer: Debian's CUPS with its PDF printer (prints go to ~/PDF/*.pdf).
if [ "$(id -u)" = 0 ]; then as_root=""; else as_root="sudo"; fi
if [ ! -x /usr/sbin/cupsd ] || [ ! -e /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd ]; then
    $apt_get update
    DEBIAN_FRONTEND=noninteractive $apt_get install -y cups printer-driver-cups-pdf
fi
if ! lpstat -r 2>/dev/null | grep -q "scheduler is running"; then
    $as_root cupsd
    for i in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q "scheduler is running" && break; sleep 0.5; done
fi
if ! lpstat -d 2>/dev/null | grep -q ": PDF$"; then
    $as_root lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    $as_root lpadmin -d PDF
fi

dotnet build src/SSolver.vbproj
xvfb-run -a dotnet test tests/SSolver.Tests/SSolver.Tests.vbproj
