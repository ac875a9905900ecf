#!/usr/bin/env bash
# ./run.sh test  - installs what the machine lacks, builds everything and runs all tests under
#                  Mono and Xvfb; the last line is "N passed, N failed".
# ./run.sh start - installs, builds, prepares what an installer would (the PDF printer, the data
#                  folder with its database) and starts the server (see README.md).
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all

install_missing() {
    local missing="" p sudo=""
    for p in mono-complete libgdiplus xvfb xauth cups printer-driver-cups-pdf sqlite3 poppler-utils "$@"; do
        dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
    done
    [ -z "$missing" ] && return
    [ "$(id -u)" = 0 ] || sudo=sudo
    $sudo apt-get update
    DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y --no-install-recommends $missing
}

# CUPS with the PDF printer as the default printer: printed pages land in ~/PDF.
setup_printer() {
    local sudo=""
    [ "$(id -u)" = 0 ] || sudo=sudo
    lpstat -r 2>/dev/null | grep -q "scheduler is running" || { $sudo cupsd; sleep 2; }
    lpstat -p PDF >/dev/null 2>&1 || $sudo lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    $sudo lpadmin -d PDF
}

# Runs a program on the display, or on a virtual one when there is none.
on_display() {
    if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi
}

# The help viewer is for the server's start only.
if [ "${1:-test}" = start ]; then install_missing xchm; else install_missing; fi
setup_printer
case "${1:-test}" in
test)
    dotnet build tests/Tests.vbproj -nologo -v q
    # The libraries and the program are tested in two runs: Mono's WinForms serves one window
    # thread a process, and the program's tests run it on a thread of its own.
    # The PDF printer makes its folder only with its first page; the tests look in it before that.
    export PDF_DIR="$HOME/PDF"
    mkdir -p "$PDF_DIR"
    passed=0 failed=0
    for part in "-nonamespace Tests.Program" "-namespace Tests.Program"; do
        home=$(mktemp -d) out=$(mktemp)
        # Mono may still be finalizing windows after the runner's summary: the run ends there.
        HOME="$home" setsid bash -c "$(declare -f on_display); on_display timeout 1200 mono tests/bin/Debug/xunit.console.exe tests/bin/Debug/Tests.dll -noshadow $part" > "$out" 2>&1 &
        pid=$!
        while kill -0 $pid 2>/dev/null && ! grep -q 'TEST EXECUTION SUMMARY' "$out"; do sleep 1; done
        sleep 3
        kill -- -$pid 2>/dev/null || true
        wait $pid 2>/dev/null || true
        cat "$out"
        summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -n 1)
        rm -rf "$home" "$out"
        if [ -z "$summary" ]; then failed=$((failed + 1)); continue; fi
        set -- $(echo "$summary" | tr -dc '0-9 ')
        passed=$((passed + $1 - $2 - $3 - $4)) failed=$((failed + $2 + $3))
    done
    echo "$passed passed, $failed failed"
    [ "$failed" = 0 ]
    ;;
start)
    dotnet build DigiWaiterServer/src/DigiWaiterServer.vbproj -nologo -v q
    dotnet build stubs/LiveUpdater/LiveUpdater.vbproj -nologo -v q
    data="$HOME/DigiWaiterServer"
    mkdir -p "$data"
    [ -f "$data/digiwaiter.mdb" ] || sqlite3 "$data/digiwaiter.mdb" < DigiWaiterServer/src/digiwaiter.sql
    # The logo is written as afbeeldingprog.JPG and read as afbeeldingprog.jpg: with MONO_IOMAP
    # both names open the one file when only the first is there.
    [ -f "$data/afbeeldingprog.JPG" ] || cp DigiWaiterServer/src/afbeeldingprog.jpg "$data/afbeeldingprog.JPG"
    rm -f "$data/afbeeldingprog.jpg"
    cp stubs/LiveUpdater/bin/Debug/LiveUpdater.exe "$data/"
    cd DigiWaiterServer/src/bin/Debug
    MONO_HELP_VIEWER=xchm on_display mono DigiWaiterServer.exe
    ;;
*)
    echo "usage: $0 test|start" >&2
    exit 2
    ;;
esac
