#!/usr/bin/env bash
# Builds ZapIcones and the stand-ins for the Windows host (stubs/) into build/, then starts
# ZapIcones.exe on the current DISPLAY through a copy of the Mono runtime named ZapIcones, so
# that the program's one-instance check sees it by that name.
set -e
cd "$(dirname "$0")"
out="$PWD/build"
dotnet build src/ZapIcones.vbproj -c Release -o "$out" -v q -nologo -clp:ErrorsOnly >&2
dotnet build stubs/nircmd/nircmd.vbproj -c Release -o "$out" -v q -nologo -clp:ErrorsOnly >&2
gcc -shared -fPIC -o "$out/libuser32.so" stubs/user32.c -lX11
mkdir -p "$out/windows/system32"
cp "$out/nircmd.exe" "$out/windows/system32/rundll32.exe"
mono="$(readlink -f "$(command -v mono)")"
cmp -s "$mono" "$out/ZapIcones" || cp "$mono" "$out/ZapIcones"
# Windows always has the Run key that MAJ_Autostart_with_windows opens; Mono's registry may not.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
export MONO_IOMAP=all windir="$out/windows"
exec "$out/ZapIcones" "$out/ZapIcones.exe" "$@"
