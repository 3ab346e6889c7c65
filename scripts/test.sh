#!/bin/bash
# Sets up a clean test database (s03muahang_test), builds, and runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh s03muahang_test fresh
dotnet build tests/S03MuaHang.Tests.vbproj -nologo -v q
# The runner is copied beside the tests, so that Application.StartupPath holds BaoCao\Excels.
runner=$(find "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')" -path "*nunit.consolerunner/3.22.0/tools")
cp -r "$runner"/* tests/bin/Debug/net48/
cd tests/bin/Debug/net48
export MONO_IOMAP=all
timeout 900 xvfb-run -a -s "-screen 0 1280x900x24" mono nunit3-console.exe S03MuaHang.Tests.dll --inprocess --noresult "$@"
