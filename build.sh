#!/usr/bin/env bash
# Builds every part (the stand-ins in stubs/ included) and runs all tests under Mono and Xvfb.
# Closes with "N passed, N failed"; exits non-zero when the build or a test fails.
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all

if [ -f stubs/Makefile ]; then make -s -C stubs; fi

for proj in stubs/*/*.*proj */src/*.*proj */tests/*.*proj; do
  [ -f "$proj" ] || continue
  echo "== build $proj"
  dotnet build "$proj" -nologo -v q -clp:ErrorsOnly
done

# A copy of the runner of its own, so the settings files the programs keep beside their exe
# (Application.ExecutablePath is the runner's) belong to this run alone.
results=$(mktemp -d)
cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48 "$results/runner"
runner=$results/runner/xunit.console.exe
status=0
for dll in */tests/bin/Debug/net48/*.Tests.dll; do
  name=$(basename "$dll" .dll)
  echo "== test $name"
  (cd "$(dirname "$dll")" && timeout 1200 xvfb-run -a mono "$runner" "$(basename "$dll")" -noshadow -nologo \
     -xml "$results/$name.xml") || status=1
done
count() { cat "$results"/*.xml | grep -o '<assembly [^>]*' | grep -o " \($1\)=\"[0-9]*\"" | grep -o '[0-9]*' | awk '{ n += $1 } END { print n + 0 }'; }
passed=$(count passed)
failed=$(count 'failed\|errors')
rm -rf "$results"
echo "$passed passed, $failed failed"
[ "$status" -eq 0 ] && [ "$failed" -eq 0 ]
