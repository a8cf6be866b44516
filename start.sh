#!/usr/bin/env bash
# Starts NorriRia as Excel would: builds what is missing or older than its sources, starts the local
# data stand-in (stubs/DataServer) on 127.0.0.1:$PORT (8765 by default) with the vendors' addresses
# pointed at it, then the host (host/), which loads the add-in and reads commands from standard input
# (typed, or from a file or pipe: ./start.sh < commands.txt). The data stand-in stops with the host.
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The add-in asks for the time zone "Eastern Standard Time", a name that Mono doesn't know. Mono reads
# its zones from TZDIR: here a new folder that links every zone of the system's and, under that name,
# America/New_York.
zones=${TZDIR:-/usr/share/zoneinfo}
export TZDIR=$(mktemp -d)
ln -s "$zones"/* "$TZDIR/" && ln -s "$zones/America/New_York" "$TZDIR/Eastern Standard Time" || true
port=${PORT:-8765}
host=host/bin/Debug/net48/NorriRia.Host.exe
server=stubs/DataServer/bin/Debug/net48/DataServer.exe

# Builds project $1 when its program $2 is missing or older than a source file in the folders after them.
build() {
  local project=$1 program=$2; shift 2
  if [ ! -f "$program" ] || [ -n "$(find "$@" \( -name '*.vb' -o -name '*.cs' -o -name '*.*proj' -o -name '*.resx' \) -newer "$program" -not -path '*/obj/*' | head -1)" ]; then
    dotnet build "$project" -nologo -v q -clp:ErrorsOnly >&2 && touch -c "$program"
  fi
}

build host/NorriRia.Host.vbproj "$host" NorriRia NorriRia.*/ stubs host
if [ -f stubs/DataServer/DataServer.vbproj ]; then
  build stubs/DataServer/DataServer.vbproj "$server" stubs/DataServer
  mono "$server" "$port" </dev/null >&2 &
  server_pid=$!
  trap 'kill "$server_pid" 2>/dev/null || true' EXIT
  for _ in $(seq 50); do
    (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break
    kill -0 "$server_pid" 2>/dev/null || { echo "the data stand-in did not start on port $port" >&2; exit 1; }
    sleep 0.2
  done
fi

# The vendors' addresses, for this run: the local data stand-in (the host's settings in
# host/App.config name it on 127.0.0.1; their port follows $PORT).
[ -f "$host.config" ] && sed -i "s#127\.0\.0\.1:[0-9]*#127.0.0.1:$port#g" "$host.config"
export DDFPLUS_SERVER="127.0.0.1:$port"

wrap=()
if [ -z "${DISPLAY:-}" ]; then wrap=(xvfb-run -a); fi
"${wrap[@]}" mono "$host"
