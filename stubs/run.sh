#!/usr/bin/env bash
# Starts ThermoBarScan on a machine with no Bluetooth radio, instrument or barcode printer.
#
#   bash stubs/run.sh [options for both instrument stand-ins, e.g. --scans FILE]
#
# It builds the program and the device stand-in when needed, starts three stand-ins on free
# loopback ports (the ThermoBar instrument, the MM7100 instrument and an ASL barcode printer),
# lists them for the wcl stand-in in the file WCL_DEVICES names, puts the URL-opener stand-in
# first on PATH, sets up a PDF printer for reports when there is no printer, and runs the program
# under Mono. The stand-ins end with the program. Their logs go to a temp folder printed at start.
# On a machine without a display run it under Xvfb: xvfb-run -a bash stubs/run.sh
set -euo pipefail

here=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
repo=$(dirname "$here")
caller=$PWD                       # stand-in options such as --scans FILE are relative to it
program=$repo/src/bin/Debug/net48/ThermoBarScancombined.exe
standin=$repo/stubs/instrument/bin/Debug/net48/instrument.exe

logs=$(mktemp -d "${TMPDIR:-/tmp}/thermobarscan.XXXXXX")
echo "run.sh: stand-in logs in $logs"

# --- build when an output is missing or older than its sources
stale() { # stale EXE DIR... : true when EXE is missing or a source file in DIRs is newer
    local exe=$1; shift
    [ -f "$exe" ] || return 0
    [ -n "$(find "$@" -type f ! -path '*/bin/*' ! -path '*/obj/*' -newer "$exe" -print -quit)" ]
}
build() { # build PROJECT
    if ! dotnet build -nologo -v q "$1" > "$logs/build.log" 2>&1; then
        cat "$logs/build.log" >&2
        echo "run.sh: build of $1 failed" >&2
        exit 1
    fi
}
if stale "$program" "$repo/src" "$repo/stubs/wcl"; then build "$repo/src/ThermoBarScancombined.vbproj"; fi
if stale "$standin" "$repo/stubs/instrument"; then build "$repo/stubs/instrument/instrument.vbproj"; fi

# --- the stand-ins
# Their standard input is a FIFO whose only writer is this script (fd 3), so they also end when
# this script goes away without running its trap.
declare -A pid_of                 # stand-in name -> process id
cleanup() {
    local pid
    for pid in "${pid_of[@]}"; do kill "$pid" 2>/dev/null || true; done
}
trap cleanup EXIT
trap 'exit 130' INT
trap 'exit 143' TERM
mkfifo "$logs/stdin"
exec 3<>"$logs/stdin"

port_of() { # port_of NAME : waits for the "listening on" line of the stand-in NAME
    local i line
    for i in $(seq 150); do
        line=$(grep -m1 '^listening on ' "$logs/$1.log" 2>/dev/null || true)
        if [ -n "$line" ]; then echo "${line##* }"; return 0; fi
        kill -0 "${pid_of[$1]}" 2>/dev/null || break
        sleep 0.2
    done
    cat "$logs/$1.log" >&2 || true
    echo "run.sh: the $1 stand-in did not start" >&2
    exit 1
}
start_standin() { # start_standin NAME OPTION... : starts a stand-in logging to $logs/NAME.log
    local name=$1
    shift
    (cd "$caller" && exec mono "$standin" "$@" < "$logs/stdin" > "$logs/$name.log" 2>&1 3>&-) &
    pid_of[$name]=$!
}
start_standin thermobar --port 0 --model 0 --serial 100001 --name ThermoBar "$@"
start_standin mm7100 --port 0 --model 1 --serial 100002 --name MM7100 "$@"
start_standin printer --port 0 --printer
thermobar=$(port_of thermobar)
mm7100=$(port_of mm7100)
printer=$(port_of printer)

export WCL_DEVICES=$logs/devices.csv
cat > "$WCL_DEVICES" <<EOF
# kind,address,name,host:port
bluetooth,(00:80:25:00:00:01),ZENVAROBarCodeThermo,127.0.0.1:$thermobar
bluetooth,(00:80:25:00:00:02),TMEMM7100,127.0.0.1:$mm7100
bluetooth,(00:80:25:00:00:03),ASLPRINTER,127.0.0.1:$printer
serial,3,ZENVAROBarCodeThermo,127.0.0.1:$thermobar
EOF
echo "run.sh: ThermoBar on port $thermobar, MM7100 on $mm7100, printer on $printer (WCL_DEVICES=$WCL_DEVICES)"

# --- web links are logged instead of opened
export PATH=$repo/stubs/bin:$PATH
export URL_OPENER_LOG=${URL_OPENER_LOG:-$logs/urls.log}

# --- Mono's file dialogs start in the desktop folder and refuse every file while it is missing
mkdir -p "$HOME/Desktop"

# --- report printing: a CUPS queue that prints to PDF, when no printer exists
bash "$here/printer.sh"

[ -n "${DISPLAY:-}" ] || echo "run.sh: no DISPLAY; on a headless machine run: xvfb-run -a bash stubs/run.sh" >&2

cd "$repo"
status=0
MONO_IOMAP=all mono src/bin/Debug/net48/ThermoBarScancombined.exe 3>&- || status=$?
exit "$status"
