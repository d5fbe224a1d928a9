#!/usr/bin/env bash
# Compila y arranca en segundo plano los sustitutos de esta máquina, desde la raíz del proyecto:
# SQL Server (stubs/ServidorSql, 127.0.0.1:1433, una base SQLite por catálogo en CARPETA) y las
# máquinas (stubs/Maquinas, 127.0.0.1:9001-9006, con el módulo serie en /dev/ttyUSB0); el sonido va
# al dispositivo nulo de ALSA (stubs/asound.conf).
# Uso: source stubs/sustitutos.sh CARPETA. Un premio se da con: echo "premio 3 12" >> CARPETA/premios
datos=$1
mkdir -p "$datos"
touch "$datos/premios"
dotnet build stubs/ServidorSql -v q -nologo > /dev/null
dotnet build stubs/Maquinas -v q -nologo > /dev/null
dotnet stubs/ServidorSql/bin/Debug/net10.0/ServidorSql.dll 1433 "$datos" sql > "$datos/servidorsql.log" 2>&1 &
tail -n0 -f "$datos/premios" | dotnet stubs/Maquinas/bin/Debug/net10.0/Maquinas.dll 9001 9002 9003 9004 9005 9006 > "$datos/maquinas.log" 2>&1 &
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/1433) 2> /dev/null && break; sleep 0.2; done
export PATH="$PWD/stubs/bin:$PATH" PREMIOS="$datos/premios" ALSA_CONFIG_PATH="$PWD/stubs/asound.conf"
