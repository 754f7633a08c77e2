#!/usr/bin/env bash
# Starts SenseMaster under Mono with its stand-ins from stubs/, in the folder run/:
#  - the USB device stand-in, described by SENSEMASTER_USB_DEVICE ("PID,Letter,Label[,Lun]",
#    default "0054,E,BOOKSENSE,1"; set it empty for no device); its drive is the folder run/E:
#  - the web-server stand-in on 127.0.0.1:$SENSEMASTER_WEB_PORT (default 8642), serving
#    run/web, with http_proxy pointing the program's update hosts at it.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$here/SenseMaster/src/SenseMaster.vbproj" -c Release -v q -nologo -clp:ErrorsOnly
mkdir -p "$here/run/web"
cd "$here/run"
export SENSEMASTER_USB_DEVICE="${SENSEMASTER_USB_DEVICE-0054,E,BOOKSENSE,1}"
if [ -n "$SENSEMASTER_USB_DEVICE" ]; then
    mkdir -p "$(echo "$SENSEMASTER_USB_DEVICE" | cut -d, -f2 | tr -d ' :'):"
fi
port="${SENSEMASTER_WEB_PORT:-8642}"
python3 "$here/stubs/webserver.py" "$here/run/web" "$port" &
server=$!
trap 'kill $server' EXIT
export http_proxy="http://127.0.0.1:$port" MONO_IOMAP=all
mono "$here/SenseMaster/src/bin/Release/net48/SenseMaster.exe"
# After a program update, SenseMasterRestart.EXE starts SenseMaster again: the web server stays up
# until that copy has ended too.
while pgrep -f 'SenseMaster(Restart)?\.(exe|EXE)' > /dev/null; do sleep 1; done
