#!/usr/bin/env bash
# Builds the stand-in, the program and the tests, then runs the tests under Mono on a virtual display.
set -e
cd "$(dirname "$0")/.."
dotnet build stubs/SqlServer -nologo -v q
dotnet build tests -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp); xlog=$(mktemp); tela=$(mktemp)
# A virtual display of its own: Xvfb picks a free number and writes it once it takes connections.
Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$tela" 2>"$xlog" &
xvfb=$!
trap 'kill $xvfb 2>/dev/null; rm -f "$log" "$xlog" "$tela"' EXIT
for i in $(seq 150); do [ -s "$tela" ] || ! kill -0 $xvfb 2>/dev/null && break; sleep 0.2; done
[ -s "$tela" ] || { echo "Xvfb did not start:"; cat "$xlog"; exit 1; }
export DISPLAY=":$(tr -d '[:space:]' < "$tela")"
unset XAUTHORITY
set +e
LANG=pt_BR.UTF-8 MONO_IOMAP=all mono "$runner" tests/bin/Debug/net48/PrivoVia.Tests.dll -noshadow -parallel none | tee "$log"
rc=${PIPESTATUS[0]}
[ $rc -eq 0 ] || { echo "Xvfb on $DISPLAY said:"; cat "$xlog"; }
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" | tail -1 | {
  read total erros falhas pulados && echo "$((total - falhas - pulados)) passed, $((falhas + erros)) failed, $pulados skipped"; }
exit $rc
