#!/usr/bin/env bash
# Construit le programme, les stand-ins et les tests, puis lance les tests sous Mono et Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/CarnetDWG.Tests/CarnetDWG.Tests.vbproj -nologo -v q -clp:ErrorsOnly
# Dossier de l'utilisateur propre aux tests : ni les paramètres réels ni les restes d'un essai.
export XDG_CONFIG_HOME="$(mktemp -d)"
# Culture française, celle des utilisateurs : les conversions de nombres du programme la supposent.
export LANG=fr_FR.UTF-8 LC_ALL=fr_FR.UTF-8
# Écran virtuel propre à ce lancement : numéro tiré loin de :99, que d'autres Xvfb de la machine prennent,
# sans contrôle d'accès, et ses messages d'erreur affichés.
MONO_IOMAP=all xvfb-run -a -n $((100 + RANDOM % 800)) -e /dev/stderr -s "-ac -screen 0 1280x1024x24" mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
  tests/CarnetDWG.Tests/bin/Debug/net48/CarnetDWG.Tests.dll -parallel none -noshadow | tee tests/CarnetDWG.Tests/bin/resultats.log
awk '/Total:/ { gsub(",", ""); print $3 - $5 - $7 - $9 " passed, " $5 + $7 " failed, " $9 " skipped" }' tests/CarnetDWG.Tests/bin/resultats.log
