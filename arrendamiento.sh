#!/usr/bin/env bash
# Builds Arrendamiento and its stand-ins, lays out the run folder, starts the stand-ins, then
#   ./arrendamiento.sh test    runs every test and ends with "N passed, N failed"
#   ./arrendamiento.sh start   starts the program (FormPrincipal with the login screen)
set -uo pipefail
cd "$(dirname "$0")"
top=$PWD
run=$top/run
mode=${1:-start}
catalogs=arrendamientoHP,ArrendamientoAT,ArrendamientoLM,ArrendamientoJR,DESARROLLOS_DEMO,BienesRaicesBRM
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

build() {
  dotnet build -nologo -v q stubs/SqlServer/SqlServer.vbproj -o "$top/stubs/bin/SqlServer" || return 1
  dotnet build -nologo -v q stubs/Pac/Pac.vbproj -o "$top/stubs/bin/Pac" || return 1
  if [ "$mode" = test ]; then
    dotnet build -nologo -v q tests/Arrendamiento.Tests/Arrendamiento.Tests.vbproj || return 1
  else
    dotnet build -nologo -v q src/Arrendamiento.vbproj || return 1
  fi
  [ -x "$top/.tools/smtp4dev" ] || dotnet tool install Rnwood.Smtp4dev --version 3.15.0 --tool-path "$top/.tools" >/dev/null
}

# The company servers that setConexion names are this machine.
hosts() {
  grep -q "servidor-at.example" /etc/hosts 2>/dev/null ||
    echo "127.0.0.1 servidor-at.example servidor-lm.example servidor-jr.example servidor-dd.example servidor-brm.example generico" >> /etc/hosts
}

# Under Mono a Windows path such as C:\XML\x is a file name in the current folder: lay them out here.
folder() {
  rm -rf "$run" && mkdir -p "$run" && cd "$run" || return 1
  cp "$top/src/xslt40/cadenaoriginal_4_0.xslt" 'C:\XML\xslt40\cadenaoriginal_4_0.xslt'
  for f in "$top"/db/csd/*; do cp "$f" "C:\\XML\\CSD\\$(basename "$f")"; done
  ln -s 'c:\Punto de Venta\SelloBD.jpg' 'C:\Punto de venta\SelloBD.jpg'
}

wait_port() { for _ in $(seq 1 120); do (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null && return 0; sleep 0.5; done; echo "port $1 did not open" >&2; return 1; }

services() {
  for p in 1433 8089 2525 5080; do
    (exec 3<>/dev/tcp/127.0.0.1/$p) 2>/dev/null && { echo "port $p is already in use: stop what holds it" >&2; return 1; }
  done
  dotnet "$top/stubs/bin/SqlServer/SqlServer.dll" --data "$run/sql" --port 1433 \
    --init "$top/db/Arrendamiento.sql" --catalogs $catalogs > "$run/sqlserver.log" 2>&1 &
  dotnet "$top/stubs/bin/Pac/Pac.dll" "$top/src/xslt40/cadenaoriginal_4_0.xslt" 8089 > "$run/pac.log" 2>&1 &
  DOTNET_ROLL_FORWARD=Major "$top/.tools/smtp4dev" --smtpport=2525 --urls=http://127.0.0.1:5080 --imapport= --pop3port= \
    --db= --tlsmode=None --nousersettings > "$run/smtp4dev.log" 2>&1 &
  wait_port 1433 && wait_port 8089 && wait_port 2525 && wait_port 5080
}

trap 'kill $(jobs -p) 2>/dev/null' EXIT
trap 'exit 1' INT TERM
build || { echo "0 passed, 1 failed"; exit 1; }
hosts && folder && services || { echo "0 passed, 1 failed"; exit 1; }
if [ "$mode" = test ]; then
  if [ -z "${DISPLAY:-}" ]; then
    Xvfb :97 -screen 0 1366x768x24 >/dev/null 2>&1 & export DISPLAY=:97
    # A new machine's first Xvfb takes a while to open its socket.
    for _ in $(seq 1 60); do [ -S /tmp/.X11-unix/X97 ] && break; sleep 0.5; done
    # A window manager gives the program's window the keyboard, as on a desktop.
    twm >/dev/null 2>&1 &
  fi
  xunit=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe
  timeout 900 mono "$xunit" "$top/tests/Arrendamiento.Tests/bin/Debug/net48/Arrendamiento.Tests.dll" -parallel none -noshadow \
    -xml "$run/tests.xml" ${2:+-method "$2"} &
  wait $!
  # The counts come from the runner's report, so a runner that lingers after writing it costs nothing.
  python3 - "$run/tests.xml" <<'PY'
import os, sys, xml.etree.ElementTree as E
if not os.path.exists(sys.argv[1]):
    print("0 passed, 1 failed"); sys.exit(1)
a = E.parse(sys.argv[1]).getroot().find('assembly')
p, f = int(a.get('passed')), int(a.get('failed')) + int(a.get('errors', 0))
print(f"{p} passed, {f} failed" + (f", {a.get('skipped')} skipped" if a.get('skipped', '0') != '0' else ''))
sys.exit(1 if f or not p else 0)
PY
else
  mono "$top/src/bin/Debug/net48/Arrendamiento.exe" &
  wait $!
fi
