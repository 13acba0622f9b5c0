#!/usr/bin/env bash
# Installs what is missing, builds FilePath into /c/Apps, and runs the tests on Xvfb with twm.
set -euo pipefail
cd "$(dirname "$0")/.."
packages="mono-runtime libmono-system-windows-forms4.0-cil xvfb twm xdotool"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends $packages
fi
mkdir -p /c/crossrds
dotnet build src -o /c/Apps
# twm's default fonts open only in the C locale; without a window manager Mono cannot paint Form1.
xvfb-run -a -s "-screen 0 1024x768x24" bash -c 'LC_ALL=C twm & dotnet test tests'
