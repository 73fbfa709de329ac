#!/bin/bash
# Installs what this machine lacks, builds SSolver and runs its tests (see README).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
cd "$here"
if [ "$(id -u)" = 0 ]; then apt_get="apt-get"; else apt_get="sudo apt-get"; fi
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xdotool >/dev/null || ! command -v xdg-open >/dev/null; then
    $apt_get update
    DEBIAN_FRONTEND=noninteractive $apt_get install -y mono-devel xvfb xauth fonts-liberation xdotool imagemagick xdg-utils
fi

# --- Espresso (Boolean Minimizer) ---

# --- Printer (CUPS PDF) ---

dotnet build src/SSolver.vbproj
xvfb-run -a dotnet test tests/SSolver.Tests/SSolver.Tests.vbproj
