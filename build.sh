#!/usr/bin/env bash
# Installs Mono and Xvfb when missing, then builds PartsUpdate, CalteLin, their tests and the
# stand-ins in stubs/. The Excel and barcode stand-ins go into PartsUpdate's output folder (and the
# tests'), where CreateObject and Shell look for them.
set -eu
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
for p in PartsUpdate/PartsUpdate.Tests CalteLin/CalteLin.Tests stubs/SqlServerStandIn stubs/ExcelStandIn stubs/PartUpdaterBarcode; do
  dotnet build -nologo -v q "$p"
done
for out in PartsUpdate/src/bin/Debug/net48 PartsUpdate/PartsUpdate.Tests/bin/Debug/net48; do
  cp stubs/ExcelStandIn/bin/Debug/net48/*.dll stubs/PartUpdaterBarcode/bin/Debug/net48/PartUpdaterBarcode.exe "$out/"
  chmod +x "$out/PartUpdaterBarcode.exe"
done
