#!/usr/bin/env bash
# Installs only what is missing, then builds everything, the user32 stand-in included.
set -e
cd "$(dirname "$0")"
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb"
command -v xauth >/dev/null || need="$need xauth"
command -v cc >/dev/null || need="$need gcc"
if [ -n "$need" ]; then
  $SUDO apt-get update
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y $need
fi
dotnet restore belraLor.sln
dotnet build belraLor.sln --no-restore
# The user32 stand-in, beside the program and the tests (App.config maps user32 to it for Mono).
cc -shared -fPIC -o belraLor/bin/Debug/net48/libuser32.so stubs/user32/user32.c
cp belraLor/bin/Debug/net48/libuser32.so tests/bin/Debug/net48/
