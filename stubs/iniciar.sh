#!/usr/bin/env bash
# Arranca los sustitutos y el programa bajo Xvfb (pantalla :99 con el gestor de ventanas openbox,
# que da a las ventanas su barra de título, si no hay DISPLAY).
# Los datos (bases SQLite, premios, registros) quedan en ~/.rallalix entre arranques.
set -e
cd "$(dirname "$0")/.."
trap 'pkill -P $$' EXIT
dotnet build src -v q -nologo > /dev/null
source stubs/sustitutos.sh "$HOME/.rallalix"
if [ -z "${DISPLAY:-}" ]; then Xvfb :99 -screen 0 1280x1024x24 & export DISPLAY=:99; sleep 1; openbox & fi
cp stubs/RALLALIX.exe.config src/bin/Debug/net48/
cd src/bin/Debug/net48
LANG=es_DO.UTF-8 MONO_IOMAP=all mono RALLALIX.exe
