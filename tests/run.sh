#!/usr/bin/env bash
# Compila el programa, los equipos de prueba y las pruebas, y corre las pruebas (xunit bajo Mono).
set -u
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q || exit 1
export MONO_IOMAP=all
# El programa es para Windows en castellano: fechas día/mes y archivos en UTF-8.
export LANG=es_AR.UTF-8
paquetes=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
corredor="$paquetes/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
pantalla=""
[ -n "${DISPLAY:-}" ] || pantalla="xvfb-run -a"
salida=$($pantalla timeout 1800 mono "$corredor" tests/bin/Debug/net48/Tests.dll -noshadow 2>&1)
rc=$?
echo "$salida"
read -r total errores fallas saltadas < <(echo "$salida" | sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' | tail -1)
total=${total:-0}; errores=${errores:-0}; fallas=${fallas:-0}; saltadas=${saltadas:-0}
echo "$((total - errores - fallas - saltadas)) passed, $((errores + fallas)) failed"
[ "$rc" -eq 0 ] && [ "$total" -gt 0 ]
