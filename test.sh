#!/usr/bin/env bash
# Builds everything, then runs every test assembly under Mono and prints one closing line "N passed, N failed".
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
bash build.sh
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
if [ -z "$DISPLAY" ] && command -v Xvfb >/dev/null; then
  Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 & xvfb=$!
  export DISPLAY=:97
  trap 'kill $xvfb 2>/dev/null || true' EXIT
fi
status=0; passed=0; failed=0
for dll in tests/*/bin/Release/*.Tests.dll; do
  mono "$runner" "$dll" -noshadow -parallel none -xml "$dll.xml" || status=1
  p=$(grep -o 'passed="[0-9]*"' "$dll.xml" | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$dll.xml" | head -1 | tr -dc 0-9)
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
done
echo "$passed passed, $failed failed"
exit $status
