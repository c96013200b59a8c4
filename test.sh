#!/bin/bash
# Builds everything, starts the stand-in host, runs all the tests and stops the host.
set -e
cd "$(dirname "$0")"
bash build.sh
export STUB_PORT=${STUB_PORT:-18081} STUB_URL=http://127.0.0.1:${STUB_PORT:-18081}/ STUB_UPDATES=$PWD/stubs/bin/updates
export SLCSTUB_FEED=$PWD/stubs/bin/feed.txt MONO_IOMAP=all LANG=C.UTF-8 MONO_CONFIG=$PWD/stubs/bin/mono.config
: > "$SLCSTUB_FEED"
rm -rf "$STUB_UPDATES"
bash stubs/start-host.sh
trap 'kill $(cat stubs/bin/host.pid) 2>/dev/null || true' EXIT
# Each test class runs in a test process of its own (FATS's state is process-wide).
failed=0
for c in $(cd tests && ls *Tests.vb | sed 's/\.vb$//'); do
  timeout 600 xvfb-run -a dotnet test tests -c Release --no-build -v q --filter FullyQualifiedName~FATS.Tests.$c. --logger "console;verbosity=normal" || failed=1
done
exit $failed
