#!/usr/bin/env bash
# Builds every project and runs every test, starting the hosts that the tests need and stopping them after.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
set -e
for project in 001_ComponentSpaceTraceListeners/tests/Tests.csproj 001_ComponentSpaceTraceListeners/example/Example.csproj \
    002_StationOrderingAssistant/tests/StationOrderingAssistant.Tests.vbproj; do
  dotnet build -nologo -v q "$project"
done
set +e

runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
started_rabbit=""
if ! rabbitmqctl -q status >/dev/null 2>&1; then
  rabbitmq-server -detached && started_rabbit=yes
fi
for _ in $(seq 60); do rabbitmqctl -q ping >/dev/null 2>&1 && break; sleep 1; done
rabbitmqctl -q await_startup
export SMTP_LOG="$(mktemp)"
python3 -u -m smtpd -n -c DebuggingServer 127.0.0.1:25 >"$SMTP_LOG" 2>&1 &
smtp_pid=$!
stop_hosts() {
  kill "$smtp_pid"
  [ -z "$started_rabbit" ] || rabbitmqctl -q stop
}
trap stop_hosts EXIT
sleep 1

failed=0
results="$(mktemp)"
(cd 001_ComponentSpaceTraceListeners/tests/bin/Debug/net48 && mono "$runner" Tests.dll) | tee -a "$results" || failed=1
# The forms need a display; the program's settings go to Mono's registry under a scratch HOME.
(cd 002_StationOrderingAssistant/tests/bin/Debug/net48 && HOME="$(mktemp -d)" xvfb-run -a mono "$runner" StationOrderingAssistant.Tests.dll -parallel none) | tee -a "$results" || failed=1
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' "$results" |
  awk '{ total += $1; bad += $2 + $3 } END { print total - bad " passed, " bad " failed" }'
exit $failed
