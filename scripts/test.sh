#!/usr/bin/env bash
# Builds every part (the three projects, the stand-ins, the test projects) and runs every test under Mono,
# under the current DISPLAY or Xvfb; prints one line "N passed, N failed" and exits non-zero on any failure.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all LANG=pt_BR.UTF-8 LC_ALL=pt_BR.UTF-8 DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1
for p in stubs/Retaguarda stubs/SqlServer 001_frentecaixa/tests 002_IntegracaoApiErp/tests 003_IntegracaoNFCe/tests; do
  dotnet build "$p" -v q -nologo 2>&1 | grep -E "error|rror\(s\)" | sort -u | grep -v "^ *0 Error" && { echo "build of $p failed"; echo "0 passed, 1 failed"; exit 1; }
done
make -s -C stubs/balanca || exit 1
# Mono's SerialPort on the scale stand-in's pseudo-terminal needs its modem-line requests answered (stubs/balanca).
export LD_PRELOAD=$PWD/stubs/balanca/libmodemlines.so
# Windows Explorer's stand-in, found on PATH as the program starts it (stubs/explorer).
export PATH=$PWD/stubs/explorer:$PATH
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
rm -rf TestResults; mkdir -p TestResults
status=0
# The program's tests run a class at a time: each class gets its own stand-ins, database and principal.
# The libraries' tests run without an application domain of their own: Mono can hang unloading one (its timer thread).
runs="002_IntegracaoApiErp/tests/bin/Debug/net48/IntegracaoApiErp.Tests.dll:IntegracaoApiErp.Tests:-noappdomain
003_IntegracaoNFCe/tests/bin/Debug/net48/IntegracaoNFCe.Tests.dll:IntegracaoNFCe.Tests:-noappdomain"
for c in $(grep -l '<Collection("Ambiente")>' 001_frentecaixa/tests/*.vb | xargs -n1 basename | sed 's/\.vb$//'); do
  runs="$runs
001_frentecaixa/tests/bin/Debug/frentecaixa.Tests.dll:frentecaixa.Tests.$c:-class frente_caixa.Tests.$c"
done
while IFS=: read -r dll name filtro; do
  # The program's tests reach the back office at the address of their configuration: a free port for this run.
  porta=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
  [ -f "$dll.config" ] && sed -i "s|127\\.0\\.0\\.1:[0-9]*/webservice|127.0.0.1:$porta/webservice|g" "$dll.config"
  x=""; [ -n "${DISPLAY:-}" ] || x='xvfb-run -a -s "-screen 0 1440x1024x24"'
  # In a process group of its own, so that stand-ins a test run leaves behind end with it.
  setsid bash -c "timeout 1200 $x mono '$runner' '$dll' $filtro -noshadow -xml 'TestResults/$name.xml'" < /dev/null & pid=$!
  wait $pid
  kill -- -$pid 2> /dev/null
  echo "$name" >> TestResults/esperados
done <<< "$runs"
# The results files decide: a run that ends with a runner error after its tests (e.g. finalizers at domain unload) still
# counts what it ran, and an assembly without results counts as failed.
python3 - <<'PY' || status=1
import os, sys, xml.etree.ElementTree as ET
p = f = 0
for name in open("TestResults/esperados").read().split():
    x = f"TestResults/{name}.xml"
    if not os.path.exists(x):
        print(f"{name}: no results"); f += 1; continue
    for a in ET.parse(x).getroot().iter("assembly"):
        p += int(a.get("passed", 0)); f += int(a.get("failed", 0)) + int(a.get("errors", 0))
print(f"{p} passed, {f} failed")
sys.exit(1 if f else 0)
PY
exit $status
