#!/usr/bin/env bash
# Starts the program as installed: builds it, lays out the data folder (first argument, default
# ./data) that holds C:/DorvaVex/ with the program in C:/DorvaVex/bin/ and the files installed
# with it, then runs it from there under Mono with the Windows paths mapped (MONO_IOMAP and the
# preloaded stubs/iomap).
set -e
racine=$(cd "$(dirname "$0")" && pwd)
mkdir -p "${1:-$racine/data}"
donnees=$(cd "${1:-$racine/data}" && pwd)
[ $# -gt 0 ] && shift
dotnet build "$racine/DorvaVex/src/DorvaVex.vbproj" -nologo -v q
mkdir -p "$donnees/C:/DorvaVex/bin"
cp -r "$racine/DorvaVex/src/bin/Debug/." "$donnees/C:/DorvaVex/bin/"
cp -n "$racine/DorvaVex/install/"* "$donnees/C:/DorvaVex/"
cd "$donnees"
LD_PRELOAD="$racine/DorvaVex/src/bin/Debug/libiomap.so" MONO_IOMAP=all exec mono "C:/DorvaVex/bin/DorvaVex.exe" "$@"
