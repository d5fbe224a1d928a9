#!/usr/bin/env bash
# Compila y ejecuta las pruebas con xunit bajo Mono y Xvfb, con los sustitutos arrancados sobre
# datos nuevos.
set -euo pipefail
cd "$(dirname "$0")/.."
trap 'pkill -P $$' EXIT
dotnet build tests -v q -nologo -clp:ErrorsOnly
source stubs/sustitutos.sh "$(mktemp -d)"
cp stubs/RALLALIX.exe.config tests/bin/Debug/net48/RALLALIX.Tests.dll.config
export LANG=es_DO.UTF-8 MONO_IOMAP=all XDG_DATA_HOME=$(mktemp -d)
cd tests/bin/Debug/net48
estado=0
xvfb-run -a mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" RALLALIX.Tests.dll -xml resultados.xml ${XUNIT_OPCIONES:-} || estado=$?
sed -n 's/.*<assembly .* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' resultados.xml
exit $estado
