#!/usr/bin/env bash
# Builds and runs the tests under Xvfb, with HOME (settings, list file, Mono's registry) in a
# temporary folder so that the user's own are left alone.
set -e
cd "$(dirname "$0")"
dotnet build -v q -nologo -clp:ErrorsOnly
home="$(mktemp -d)"
trap 'rm -rf "$home"' EXIT
HOME="$home" MONO_IOMAP=all xvfb-run -a dotnet test --no-build -nologo "$@"
