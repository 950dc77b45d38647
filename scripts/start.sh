#!/bin/bash
# Starts the register with its stand-ins under the current DISPLAY, from the build output folder.
source "$(dirname "${BASH_SOURCE[0]}")/stack.sh"
cd "$ROOT/src/bin/Debug/net48"
exec mono lorbetra.exe
