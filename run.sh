#!/usr/bin/env bash
# ./run.sh test  - installs what the machine lacks, builds everything and runs all tests under
#                  Mono and Xvfb; the last line is "N passed, N failed".
# ./run.sh start - installs, builds and starts the server (see README.md).
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all

install_missing() {
    local missing="" p sudo=""
    for p in mono-complete libgdiplus xvfb xauth cups printer-driver-cups-pdf; do
        dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
    done
    [ -z "$missing" ] && return
    [ "$(id -u)" = 0 ] || sudo=sudo
    $sudo apt-get update
    DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y --no-install-recommends $missing
}

# Runs a program on the display, or on a virtual one when there is none.
on_display() {
    if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi
}

install_missing
case "${1:-test}" in
test)
    dotnet build tests/Tests.vbproj -nologo -v q
    out=$(mktemp)
    on_display timeout 1200 mono tests/bin/Debug/xunit.console.exe tests/bin/Debug/Tests.dll -noshadow 2>&1 | tee "$out" || true
    summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -n 1)
    rm -f "$out"
    if [ -z "$summary" ]; then echo "0 passed, 1 failed"; exit 1; fi
    set -- $(echo "$summary" | tr -dc '0-9 ')
    failed=$(( $2 + $3 ))
    echo "$(( $1 - failed - $4 )) passed, $failed failed"
    [ "$failed" = 0 ]
    ;;
*)
    echo "usage: $0 test|start" >&2
    exit 2
    ;;
esac
