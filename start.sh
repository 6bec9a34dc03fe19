#!/usr/bin/env bash
# Starts EIM against the server stand-in: builds the program and stubs/, starts stubs/server on
# port $1 (8080 when not given) with its data in run/data, writes Setting.txt pointing at it into
# the working folder run/ when there is none, and runs EIM there on $DISPLAY, or under Xvfb when
# no display is set.
set -e
top=$(cd "$(dirname "$0")" && pwd)
port=${1:-8080}
for project in src/EIM.vbproj stubs/server/server.vbproj stubs/programs/programs.vbproj; do
  dotnet build -nologo -v q "$top/$project" > /dev/null
done
programs=$top/stubs/programs/bin/Debug/net48
mkdir -p "$top/run" && cd "$top/run"
# Mono runs a started rundll32.exe or iexplore.exe from the working folder; Explorer is found on PATH.
cp "$programs/rundll32.exe" "$programs/iexplore.exe" .
# The server keeps what is posted in run/data, a copy of its shipped data made on the first start.
[ -d data ] || cp -r "$top/stubs/server/bin/Debug/net48/data" data
mono "$top/stubs/server/bin/Debug/net48/server.exe" "$port" "$PWD/data" &
server=$!
trap 'kill $server' EXIT
# EIM_SystemFolder & "\Setting.txt" is one file name in the working folder under Mono. It is
# written only when there is none, so the settings saved in the tab กำหนดค่าระบบ stay.
[ -f 'C:\ALVIVIA\EIM\System\Setting.txt' ] ||
  printf 'ALVIVIA_PPAD_ServerURL = 127.0.0.1:%s\n' "$port" > 'C:\ALVIVIA\EIM\System\Setting.txt'
export PATH="$programs:$PATH"
if [ -n "${DISPLAY:-}" ]; then
  mono "$top/src/bin/Debug/net48/EIM.exe"
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$top/src/bin/Debug/net48/EIM.exe"
fi
