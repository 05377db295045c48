#!/usr/bin/env bash
# Starts ZALRILIX for one job: setup, build, then the exe from its folder with the arguments given
# here as its key/:value switches (the README lists the who values and switches).
# instancia, user, pwd and query are read encrypted, as RenraRen sends them; with -e first they
# are given plain and encrypted here with the program's own Encripta. Example:
#   scripts/start-zalrilix.sh -e who/:mapaaulas instancia/:127.0.0.1 user/:hc pwd/:hc tipoBD/:SQL nomeBD/:HC Terminal/:1
set -e
cd "$(dirname "$0")/.."
CIFRA=0
if [ "$1" = "-e" ]; then CIFRA=1; shift; fi

bash scripts/setup.sh
dotnet build -nologo -v q 001_ZALRILIX/src/ZALRILIX.vbproj
DIR=$PWD/001_ZALRILIX/src/bin/Debug/net48

ARGS=()
for a in "$@"; do
  k=${a%%/:*}
  if [ "$CIFRA" = 1 ] && [ "$k" != "$a" ] && [[ ${k,,} =~ ^(instancia|user|pwd|query)$ ]]; then
    a="$k/:$(V=${a#*/:} csharp -e 'Console.Write(System.Reflection.Assembly.LoadFrom("'"$DIR"'/ZALRILIX.exe").GetType("ZALRILIX.mGenericBD").GetMethod("Encripta").Invoke(null, new object[]{Environment.GetEnvironmentVariable("V")}))')"
  fi
  ARGS+=("$a")
done

cd "$DIR"
export LANG=pt_PT.UTF-8 MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono ZALRILIX.exe "${ARGS[@]}"; fi
exec mono ZALRILIX.exe "${ARGS[@]}"
