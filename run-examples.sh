#!/usr/bin/env bash
# Runs the library examples: GalteZa.DLCoreEngineCs's console example against a SQL Server stand-in it starts on
# 127.0.0.1,14331, then the SelviTra/App controls example under Xvfb (unless DISPLAY is set), in a
# folder whose Register.exe is the recording stand-in (calls go to $STUB_LOG).
set -u
cd "$(dirname "$0")"
root=$(pwd)
[ -f examples/ControlsExample/bin/Debug/net48/ControlsExample.exe ] || dotnet build BackEnd.sln -v q -nologo -clp:ErrorsOnly || exit 1
dotnet stubs/sqlserver/bin/Debug/net10.0/SqlServerStandIn.dll --port 14331 --data "$(mktemp -d)" --user sa --password 'Secret1!' >/dev/null &
standin=$!
trap 'kill $standin' EXIT
sleep 2
export MONO_IOMAP=all
# SqlLibCs reads SqlLibCsBlobConfig.txt from the current folder.
(cd examples/CoreEngineExample/bin/Debug/net48 && mono CoreEngineExample.exe /server=127.0.0.1,14331 /configfile="$root/examples/CoreEngineExample/settings.xml")
work=$(mktemp -d)
ln -s "$root/stubs/programs/record" "$work/Register.exe"
ln -s "$root/stubs/programs/record" "$work/.\\Register.exe"   # the control asks for .\Register.exe
cd "$work"
if [ -n "${DISPLAY:-}" ]; then mono "$root/examples/ControlsExample/bin/Debug/net48/ControlsExample.exe"
else xvfb-run -a mono "$root/examples/ControlsExample/bin/Debug/net48/ControlsExample.exe"; fi
