#!/usr/bin/env bash
# Builds ZenvaVex and starts it with the stand-ins of stubs/env.sh; they stop when it ends.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/002_ZenvaVex/src/ZenvaVex.vbproj" -nologo -v q -clp:ErrorsOnly
source "$root/stubs/env.sh"
cd "$ZV_WORK"
mono "$root/002_ZenvaVex/src/bin/Debug/net48/ZenvaVex.exe"
