#!/usr/bin/env bash
# Starts Gestione Import Bilanci under Mono. Like an installer, it first lays out the data folder
# (<CommonApplicationData>/ZallaFen/Gestioneimportbilanci) and the Templates folder when they are missing.
set -e
cd "$(dirname "$0")"
exe=002_GestioneImportBilanci/src/bin/Debug/net48/GestioneImportBilanci.exe
[ -f "$exe" ] || dotnet build -v q 002_GestioneImportBilanci/src/GestioneImportBilanci.vbproj >/dev/null
bash 002_GestioneImportBilanci/data/layout.sh /usr/share/ZallaFen/Gestioneimportbilanci
mkdir -p "$HOME/Templates"
export LANG=it_IT.UTF-8 MONO_IOMAP=all PATH="$PWD/stubs/shell:$PATH"
exec mono "$exe" "$@"
