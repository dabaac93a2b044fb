#!/usr/bin/env bash
# Lays into a run folder the data files and images Peaje reads by fixed path.
# Usage: src/Datos/preparar.sh <folder>   (the working folder, which is also the exe's folder)
# Under Mono:
#  - a Windows path "C:\...\X" is one file name, with its backslashes, in the working folder;
#  - "<working folder>\X" (CurrentDirectory, Application.StartupPath) is the file "<last folder>\X"
#    in the folder above; XmlDocument.Load reads such a name as a URI, so PagoNFC.xml also goes
#    into the folder itself;
#  - "../../Resources/X" is two levels up: src/Resources when the folder is src/bin/Debug, else a copy.
set -euo pipefail
carpeta="$(cd "$1" && pwd)"
datos="$(cd "$(dirname "$0")" && pwd)"
recursos="$(cd "$datos/../Resources" && pwd)"
junto="$(dirname "$carpeta")/$(basename "$carpeta")\\"
place() { cp -f "$1" "$2"; }
place "$datos/Configuracion.XML" "$carpeta/C:\\Peaje_PELDARIA\\Negocio\\bin\\Debug\\Configuracion.XML"
place "$datos/PagoNFC.xml" "${junto}PagoNFC.xml"
place "$datos/PagoNFC.xml" "$carpeta/PagoNFC.xml"
for f in 1.GIF sincroniza.gif stopGif.gif nfcI.png nfcA.png; do
  place "$recursos/$f" "$junto$f"
done
# The lane's USB unit (Carril.UnidadUSB, "USB" in the seed): shift record files and TXT reports.
mkdir -p "$carpeta/USB"
mkdir -p "$carpeta/../../Resources"
if [ "$(cd "$carpeta/../../Resources" && pwd)" != "$recursos" ]; then
  cp -f "$recursos"/* "$carpeta/../../Resources/"
fi
