#!/usr/bin/env bash
# Builds the program and its stand-ins into run/, the working folder the program starts from:
# the assemblies, the native Windows DLL stand-ins, and the data folders in the layout of the
# fixed Windows paths the code names (read under MONO_IOMAP=all).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q BriraVik/src/BriraVik.vbproj
dotnet build -nologo -v q tests/Tests.vbproj
dotnet build -nologo -v q examples/PublicClasses/PublicClasses.vbproj

rm -rf run
mkdir -p run
cp -a BriraVik/src/bin/Debug/net48/. run/
for c in stubs/win32/*.c; do
  gcc -shared -fPIC -O2 -o "run/lib$(basename "${c%.c}").so" "$c"
  # Mono looks for them beside the assembly that declares them, so the tests and the example
  # get copies beside their BraviTor.dll.
  cp "run/lib$(basename "${c%.c}").so" tests/bin/Debug/net48/
  cp "run/lib$(basename "${c%.c}").so" examples/PublicClasses/bin/Debug/net48/
done

data="C:/SALT/Illustration/Data"
mkdir -p "run/$data" "run/C:/Program Files/SALT/Illustration/Data" "run/C:/Fabrikam/Illustration/Data"
for db in 01Gen01 01Out01; do
  cat DrareTra/data/$db/*.sql | sqlite3 "run/$data/$db.mdb"
done
cp BraviTor/data/Reports.xml "run/C:/Fabrikam/Illustration/Data/"
# File.Exists does not follow MONO_IOMAP: a link under the literal Windows name lets it see
# the file at the mapped place.
for f in "$data/ErrorLog.txt" "C:/Program Files/SALT/Illustration/Data/01Gen01.mdb"; do
  ln -s "$f" "run/${f//\//\\}"
done
