#!/usr/bin/env bash
# Builds and starts the program from its output folder under Mono, with the IXROVIO stand-in on
# the port that App.config names; the stand-in stops when the program ends. The pads' interface
# box is the file $IXROVIO_PADS (default: pads.txt in the output folder).
set -e
cd "$(dirname "$0")"
bash build.sh
port=$(sed -n 's|.*address="http://localhost:\([0-9]*\)/.*|\1|p' belraLor/App.config)
(cd stubs/ixrovio/bin/Debug/net48 && exec mono ixrovio.exe "$port") &
stand_in=$!
trap 'kill $stand_in' EXIT
cd belraLor/bin/Debug/net48
export MONO_IOMAP=all IXROVIO_PADS="${IXROVIO_PADS:-$PWD/pads.txt}"
touch "$IXROVIO_PADS"
mono belraLor.exe
