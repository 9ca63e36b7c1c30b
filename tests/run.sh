#!/bin/sh
# Starts the MariaDB stand-in, builds the component with its tests, and runs them under Xvfb
# (with a window manager, so that the keys the forms send reach them). The tests clear the
# transactions of their own stand-in database, apart from the one the start command uses.
set -e
cd "$(dirname "$0")/.."
export GALNODEX_DB_DIR=${GALNODEX_DB_DIR:-/tmp/galnodex-test-db} GALNODEX_DB_PORT=${GALNODEX_DB_PORT:-3308}
stubs/db.sh
dotnet build tests/GALNODEX.Tests.vbproj
xvfb-run -a -s "-screen 0 1600x1000x24" sh -c 'openbox >/dev/null 2>&1 & sleep 1;
  mono ${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe \
    tests/bin/Debug/net48/GALNODEX.Tests.dll --noresult --workers=0'
