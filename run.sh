#!/usr/bin/env bash
# Starts vkb: builds it and the user32 stand-in, which the build puts beside vkb.exe, and runs it
# under Mono, under Xvfb when there is no display. Arguments go to xvfb-run's server (-s).
set -e
cd "$(dirname "$0")"
[[ "$PWD" =~ [A-Z] ]] && echo "run.sh: vkb lowercases its own folder; run it from a lowercase path." >&2
dotnet build src -nologo -v q
# Windows always has the Run key that Options > Start with Windows writes to; a fresh Mono has not.
mkdir -p ~/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run
export ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
cd src/bin/net48
export MONO_IOMAP=all
if [[ -n "${DISPLAY:-}" ]]; then exec mono vkb.exe; fi
exec xvfb-run -a -s "${1:--screen 0 1920x1080x24}" mono vkb.exe
