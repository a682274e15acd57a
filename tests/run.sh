#!/usr/bin/env bash
# Builds every part, then runs all tests under Mono. Needs an X display in DISPLAY.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build TalreNex.slnx
# The tests get a home of their own (My Documents is $HOME, ApplicationData ~/.config) and reach the
# parsing service stand-in, which they start on this port, through the proxy setting.
export HOME="$(mktemp -d)"
mkdir -p "$HOME/.config"
export http_proxy=http://127.0.0.1:18099
cd tests/bin/Debug
mono Tests.exe
