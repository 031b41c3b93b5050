#!/bin/sh
# Builds the program and its tests, then runs the tests under Mono in a fresh copy of the test
# folder with a fresh HOME (so the trial counter and serial files start new), on Xvfb when there
# is no display. As root it also sets up the printer stand-in.
set -e
cd "$(dirname "$0")"
[ "$(id -u)" != 0 ] || ../stubs/cups-pdf-printer
dotnet build -nologo -v q -clp:ErrorsOnly CifraGrafica.Tests.vbproj
work=$(mktemp -d)
cp -r bin/Debug/net48/. "$work/"
mkdir -p "$work/home/.config"
export HOME="$work/home" MONO_IOMAP=all MONO_HELP_VIEWER="$PWD/../stubs/help-viewer" HELP_VIEWER_LOG="$work/help.log"
cd "$work"
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono CifraGrafica.Tests.exe
fi
exec mono CifraGrafica.Tests.exe
