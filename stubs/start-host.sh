#!/bin/bash
# Starts the stand-in host (stubs/site/bin/AsmxHost.exe, built by stubs/build.sh) in the
# background on 127.0.0.1:${STUB_PORT:-18081}, with the update folder ${STUB_UPDATES:-stubs/updates},
# and waits until it answers. Its pid goes to stubs/bin/host.pid, its output to stubs/bin/host.log.
cd "$(dirname "$0")"
port=${STUB_PORT:-18081}
updates=${STUB_UPDATES:-$PWD/updates}
mkdir -p bin "$updates"
mono site/bin/AsmxHost.exe "http://127.0.0.1:$port/" site "$updates" > bin/host.log 2>&1 &
echo $! > bin/host.pid
pid=$!
for i in $(seq 1 60); do
  kill -0 $pid 2>/dev/null || break
  curl -sf -o /dev/null "http://127.0.0.1:$port/ATrader/RM.asmx" && exit 0
  sleep 1
done
echo "stand-in host did not answer" >&2; cat bin/host.log >&2; exit 1
