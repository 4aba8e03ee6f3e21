#!/usr/bin/env bash
# Starts the stand-ins the programs and tests need, on this machine only (127.0.0.1):
#   the licence web service (always refuses) on port 8741, the VelriRen PSA web API on 8085,
#   and the MYOB ODBC driver with its sample company file.
# Source it or run it; the servers keep running in the background.
stubs="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
# A server already answering on its port (started earlier) is left running.
listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
listening 8741 || bash "$stubs/LicenseServer/start.sh" 8741
# The MYOB ODBC driver's stand-in (SQLite behind the MYOB driver names) and its sample company file.
export MYOB_COMPANY_FILE="${MYOB_COMPANY_FILE:-$HOME/.local/share/Cyvorix/MyobSample/Sample.myo}"
sh "$stubs/MyobOdbc/setup.sh" "$MYOB_COMPANY_FILE"
# The VelriRen PSA web API's stand-in on 127.0.0.1:8085 (VelriRenSite http://127.0.0.1:8085).
listening 8085 || bash "$stubs/PsaServer/start.sh" 8085
