#!/usr/bin/env bash
# Démarre le blog local (s'il ne tourne pas) et le vide, construit le programme et ses tests, puis lance les
# tests sous Mono et Xvfb, un à la fois.
set -eu
cd "$(dirname "$0")/.."
bash scripts/blog-local.sh --neuf
dotnet build tests/dormero.Tests -nologo -v q
PAQUETS=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a mono "$PAQUETS/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/dormero.Tests/bin/Debug/net48/dormero.Tests.dll -parallel none
