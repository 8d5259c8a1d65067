#!/usr/bin/env bash
# Builds the stand-ins, the program and the tests, prepares the printer, FTP host name and mail
# certificate (stubs/prepara.sh), then runs the tests under Mono on a virtual display, from the
# tests' program folder as start.sh runs the program from its own.
set -e
cd "$(dirname "$0")/.."
for stub in SqlServer Smtp Cep UniNFe; do dotnet build stubs/$stub -nologo -v q; done
dotnet build tests -nologo -v q
source stubs/prepara.sh
# The runner beside the program, so that Application.StartupPath is the program's folder.
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* tests/bin/Debug/net48/
log=$(mktemp); xlog=$(mktemp); tela=$(mktemp)
# A virtual display of its own: Xvfb picks a free number and writes it once it takes connections.
# -noreset: Mono's WinForms opens and closes a first connection; a server that resets when its last
# client leaves could refuse the next one, and every test then fails with "Could not open display".
Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp -noreset 3>"$tela" 2>"$xlog" &
xvfb=$!
trap 'kill $xvfb 2>/dev/null; rm -f "$log" "$xlog" "$tela"' EXIT
for i in $(seq 150); do [ -s "$tela" ] || ! kill -0 $xvfb 2>/dev/null && break; sleep 0.2; done
[ -s "$tela" ] || { echo "Xvfb did not start:"; cat "$xlog"; exit 1; }
export DISPLAY=":$(tr -d '[:space:]' < "$tela")"
unset XAUTHORITY
set +e
(cd tests/bin/Debug/net48 && LANG=pt_BR.UTF-8 MONO_IOMAP=all mono xunit.console.exe PrivoVia.Tests.dll -noshadow -parallel none) | tee "$log"
rc=${PIPESTATUS[0]}
[ $rc -eq 0 ] || { echo "Xvfb on $DISPLAY said:"; cat "$xlog"; }
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" | tail -1 | {
  read total erros falhas pulados && echo "$((total - falhas - pulados)) passed, $((falhas + erros)) failed, $pulados skipped"; }
exit $rc
