#!/usr/bin/env bash
# Builds both parts and the tests, then runs the tests under Xvfb with the stand-ins of stubs/env.sh.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
source "$root/stubs/env.sh"
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test "$root/tests/ZenvaVex.Tests.vbproj" "$@"
