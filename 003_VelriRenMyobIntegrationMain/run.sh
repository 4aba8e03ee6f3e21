#!/bin/sh
# Starts program 1 (VelriRen MYOB Integration) from its build output, in its own folder (it reads
# MyobMapping.xml and the log4net files from there). Arguments go to the program: "log" opens the
# log-viewer mode. Start the stand-ins first (stubs/start.sh); with no display, run it under xvfb-run -a.
here="$(cd "$(dirname "$0")" && pwd)"
cd "$here/src/bin/Debug/net48" || exit 1
MONO_IOMAP=all exec mono VelriRenMyobIntegrationMain.exe "$@"
