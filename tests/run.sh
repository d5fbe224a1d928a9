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
paquetes=$(dotnet nuget locals global-packages -l | sed "s/^[^:]*: //")
xunit() { xvfb-run -a timeout 900 mono "$paquetes/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" RALLALIX.Tests.dll "$@"; }
cuenta() { sed -n "s/.*<assembly .* $1=\"\([0-9]*\)\".*/\1/p" "$2"; }
rm -f resultados.xml repetidas.xml
estado=0
xunit -xml resultados.xml ${XUNIT_OPCIONES:-} || estado=$?
if [ ! -s resultados.xml ]; then
  echo "La ejecución no terminó: se repite entera"
  estado=0
  xunit -xml resultados.xml ${XUNIT_OPCIONES:-} || estado=$?
fi
pasadas=$(cuenta passed resultados.xml)
fallidas=$(cuenta failed resultados.xml)
# Mono a veces falla al dibujar desde varios hilos: la ejecución que no termina se repite entera,
# y las pruebas que fallan se repiten una vez y cuentan como fallidas si vuelven a fallar.
if [ "$fallidas" != 0 ]; then
  repetir=$(grep -o '<test [^>]*result="Fail"' resultados.xml | sed 's/.* type="\([^"]*\)" method="\([^"]*\)".*/-method \1.\2/')
  echo "Se repiten las que fallaron: $repetir"
  estado=0
  xunit $repetir -xml repetidas.xml || estado=$?
  pasadas=$((pasadas + $(cuenta passed repetidas.xml)))
  fallidas=$(cuenta failed repetidas.xml)
fi
echo "$pasadas passed, $fallidas failed"
exit $estado
