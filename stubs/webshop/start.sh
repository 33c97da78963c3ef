#!/bin/bash
# Starts the web shop stand-in (km_server, stubs/webshop) and the licence server stand-in (ktch_serv,
# stubs/licence), one program, in the background on 127.0.0.1:8085, with a fresh data folder
# /tmp/webshop-stub/data (its store: store.xml), and waits until it answers:
#   http://127.0.0.1:8085/km_server.php   http://127.0.0.1:8085/ktch_serv.php
# Running it again stops what an earlier run left and starts afresh. Run it with bash or source it;
# either way its status is 0 once the stand-in answers.
start_webshop_stub() {
  local ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/../.." && pwd)
  local WEBSHOP_BASE=/tmp/webshop-stub
  local WEBSHOP_PORT=8085

  if [ -f "$WEBSHOP_BASE/webshop.pid" ]; then
    kill "$(cat "$WEBSHOP_BASE/webshop.pid")" 2>/dev/null
    for i in $(seq 1 50); do
      (exec 3<>/dev/tcp/127.0.0.1/$WEBSHOP_PORT) 2>/dev/null || break
      sleep 0.1
    done
  fi
  rm -rf "$WEBSHOP_BASE"
  mkdir -p "$WEBSHOP_BASE/data"

  # the stand-in (built here when the build left it out)
  local WEBSHOP_EXE="$ROOT/stubs/webshop/bin/webshop.exe"
  if [ ! -f "$WEBSHOP_EXE" ]; then
    dotnet build "$ROOT/stubs/webshop/webshop.vbproj" -nologo -v q > "$WEBSHOP_BASE/build.log" 2>&1 \
      || { echo "stubs/webshop: build failed" >&2; tail -20 "$WEBSHOP_BASE/build.log" >&2; return 1; }
  fi
  nohup mono "$WEBSHOP_EXE" $WEBSHOP_PORT "$WEBSHOP_BASE/data" > "$WEBSHOP_BASE/webshop.log" 2>&1 < /dev/null &
  echo $! > "$WEBSHOP_BASE/webshop.pid"
  for i in $(seq 1 100); do
    if curl -sf -o /dev/null "http://127.0.0.1:$WEBSHOP_PORT/store.xml"; then
      echo "stubs: web shop on http://127.0.0.1:$WEBSHOP_PORT/km_server.php, licence server on http://127.0.0.1:$WEBSHOP_PORT/ktch_serv.php (data in $WEBSHOP_BASE/data)"
      return 0
    fi
    sleep 0.1
  done
  echo "stubs/webshop: the web shop stand-in did not answer" >&2
  tail -20 "$WEBSHOP_BASE/webshop.log" >&2
  return 1
}
start_webshop_stub
