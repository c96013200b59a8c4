#!/bin/bash
# Starts the stand-in host (when it is not already up) and then the launcher, or FATS itself with
# `bash start.sh fats`, on Mono in the run folder stubs/bin/run, against the stand-ins only.
set -e
cd "$(dirname "$0")"
bash build.sh
run=$PWD/stubs/bin/run
mkdir -p "$run"
export STUB_PORT=${STUB_PORT:-18081} STUB_UPDATES=${STUB_UPDATES:-$PWD/stubs/bin/updates}
export SLCSTUB_FEED=${SLCSTUB_FEED:-$run/feed.txt} MONO_IOMAP=all MONO_CONFIG=$PWD/stubs/bin/mono.config
export FONTCONFIG_FILE=$PWD/stubs/fonts.conf
host=http://127.0.0.1:$STUB_PORT
cp -r FATS_Launcher/bin/Release/net48/. "$run"
[ ! -d FATS/bin/Release/net48 ] || cp -r FATS/bin/Release/net48/. "$run"
printf 'SOAP_ADD = %s\nSOAP_ADD_FF = %s\nGUIDANCE_ADD = %s\n' "$host/ATrader/RM.asmx" "$host/ATrader/RMFF.asmx" "$host/ats/fatsip.asp" > "$run/gifnoc.bew"
echo "WDSIP = 127.0.0.1" > "$run/WDSIP.CFG"
touch "$SLCSTUB_FEED"
curl -sf -o /dev/null "$host/ATrader/RM.asmx" || bash stubs/start-host.sh
cd "$run"
if [ "$1" = fats ]; then exec mono FATS.exe; else exec mono FATS_Launcher.exe; fi
