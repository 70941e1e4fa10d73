#!/usr/bin/env bash
# Starts Font Renamer under Mono. The program builds Windows-style paths ("\tmp\fonts\a.ttf"),
# which Mono takes with MONO_IOMAP=all; help requests go to the help viewer stand-in in stubs/.
here="$(cd "$(dirname "$0")" && pwd)"
export MONO_IOMAP=all
export MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-$here/stubs/helpviewer}"
exec mono "$here/src/bin/Debug/net48/FontRenamer.exe" "$@"
