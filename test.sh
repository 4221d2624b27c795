#!/bin/bash
# Builds everything and runs all tests under Mono and Xvfb, with a scratch home folder.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build i68Labor13.slnx -nologo -v q
cd Tests/bin/Debug/net48
HOME=$(mktemp -d) MONO_IOMAP=all xvfb-run -a mono Tests.exe
