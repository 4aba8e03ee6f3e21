#!/usr/bin/env bash
# Starts the stand-ins the programs and tests need, on this machine only (127.0.0.1):
#   the licence web service (always refuses) on port 8741.
# Source it or run it; the servers keep running in the background.
stubs="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
bash "$stubs/LicenseServer/start.sh" 8741
