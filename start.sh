#!/bin/sh
# Builds CifraGrafica and starts it under Mono: MONO_IOMAP=all for its backslash paths,
# the help viewer stand-in in stubs/, and Xvfb when there is no display. The printer stand-in is
# set up by stubs/cups-pdf-printer (as root).
set -e
cd "$(dirname "$0")"
dotnet build -nologo -v q -clp:ErrorsOnly src/prjCifra2.vbproj
mkdir -p "${XDG_CONFIG_HOME:-$HOME/.config}"
export MONO_IOMAP=all MONO_HELP_VIEWER="$PWD/stubs/help-viewer"
cd src/bin/Debug/net48
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono CifraGrafica.exe
fi
exec mono CifraGrafica.exe
