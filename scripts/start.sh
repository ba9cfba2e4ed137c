#!/usr/bin/env bash
# Starts the program with its stand-ins on this machine: builds what is missing, starts the SQL Server stand-in
# (port 14330 of this machine), the back office (127.0.0.1:8085), the scale (COM1 in the program's folder) and the printers,
# then runs frentecaixa.exe under Mono on the current DISPLAY, or under Xvfb when there is none, with the openbox
# window manager: without one Mono's forms don't learn which window is active, so after a dialog closes the keys reach no
# control and a dialog's Close can be refused.
set -u
cd "$(dirname "$0")/.."
root=$PWD
export MONO_IOMAP=all LANG=pt_BR.UTF-8 LC_ALL=pt_BR.UTF-8 DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1
for p in stubs/SqlServer stubs/Retaguarda 001_frentecaixa/src/frentecaixa.vbproj; do
  dotnet build "$p" -v q -nologo > /dev/null || { echo "build of $p failed"; exit 1; }
done
bash scripts/impressoras.sh
mkdir -p "$root/.dados"
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14330 "$root/.dados" & pids=$!
dotnet stubs/Retaguarda/bin/Debug/net10.0/Retaguarda.dll --urls http://127.0.0.1:8085 & pids="$pids $!"
python3 stubs/balanca/balanca.py 001_frentecaixa/src/bin/Debug/COM1 1.250 & pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
sleep 3
make -s -C stubs/balanca || exit 1
export LD_PRELOAD=$root/stubs/balanca/libmodemlines.so
export PATH=$root/stubs/explorer:$PATH
cd 001_frentecaixa/src/bin/Debug
if [ -n "${DISPLAY:-}" ]; then mono frentecaixa.exe; exit; fi
dpkg -s openbox > /dev/null 2>&1 || DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends openbox > /dev/null
xvfb-run -a -s "-screen 0 1440x1024x24" sh -c 'openbox & exec mono frentecaixa.exe'
