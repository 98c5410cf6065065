#!/usr/bin/env bash
# Starts the program on a scratch copy of the stand-in simulator install (stubs/install), with
# Mono's registry in a folder of its own that points at that copy.
# Usage: stubs/start.sh [theater]   (Korea, or the add-on theater Balkans)
set -e
cd "$(dirname "$0")/.."
dotnet build src -nologo -v q
dotnet build stubs/FalconBMS -nologo -v q
scratch=$(mktemp -d)
cp -r stubs/install "$scratch/BMS"
mkdir -p "$scratch/BMS/Bin/x86"
cp "stubs/FalconBMS/bin/Debug/net48/Falcon BMS.exe" "$scratch/BMS/Bin/x86/"
export MONO_REGISTRY_PATH="$scratch/registry" MONO_IOMAP=all
# The stand-in simulator exe writes baseDir and curTheater, as the simulator does.
mono "$scratch/BMS/Bin/x86/Falcon BMS.exe" "${1:-Korea}"
echo "Stand-in install: $scratch/BMS"
if [ -n "$DISPLAY" ]; then
  mono src/bin/Debug/net48/SetHUDonly.exe
else
  xvfb-run -a mono src/bin/Debug/net48/SetHUDonly.exe
fi
