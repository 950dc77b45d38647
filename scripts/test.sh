#!/bin/bash
# Installs what is missing, starts the stand-ins on a fresh database, builds and runs the tests
# under Xvfb.
RESET_DB=1 source "$(dirname "${BASH_SOURCE[0]}")/stack.sh"
rm -rf "$RAWPRINT_SPOOL"
xvfb-run -a -s "-screen 0 1600x1200x24" dotnet test "$ROOT/tests/lorbetra.Tests.vbproj" --no-build -nologo "$@"
