#!/usr/bin/env bash
# Builds everything and runs all tests, with the stand-ins from stubs/ (see README.md).
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
dotnet build K8101.slnx
out=tests/bin/Debug/net48
# The runner sits beside the tests, so that Application.StartupPath is where the programs' images are.
cp -r "$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')nunit.consolerunner/3.16.3/tools/." "$out/"
timeout 1200 bash stubs/k8101.sh exec mono "$out/nunit3-console.exe" "$out/Tests.dll" --inprocess --domain=None --workers=0 --noresult --labels=Before "$@"
