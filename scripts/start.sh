#!/bin/bash
# Sets up the database s03muahang with the sample catalog data, builds and starts the program
# under Mono. DISPLAY comes from the caller (e.g. an Xvfb display).
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh s03muahang sample
dotnet build src/S03MuaHang.vbproj -nologo -v q
cd src/bin/Debug/net48
MONO_IOMAP=all exec mono S03MuaHang.exe
