#!/bin/sh
# Builds 平面ラーメンFEM and starts it under Mono, in the working folder work/ (the report kekka
# is written there), with the report editor stand-in stubs/wordpad where output1's Shell finds it.
set -e
top=$(cd "$(dirname "$0")" && pwd)
dotnet build "$top/src/rm2dg1.vbproj" -nologo -v q
mkdir -p "$top/work/C:/Program files/Windows NT/accessories"
ln -sf "$top/stubs/wordpad" "$top/work/C:/Program files/Windows NT/accessories/wordpad kekka"
ln -sf "$top/stubs/wordpad" "$top/work/C:\\Program files\\Windows NT\\accessories\\wordpad kekka"
cd "$top/work"
export windir='C:\Windows' OS=Windows_NT
exe="$top/src/bin/Debug/net48/rm2dg1.exe"
if [ -n "$DISPLAY" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
