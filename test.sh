#!/usr/bin/env bash
# Builds every project and runs every test, starting the hosts that the tests need and stopping them after.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
set -e
for project in 001_ComponentSpaceTraceListeners/tests/Tests.csproj 001_ComponentSpaceTraceListeners/example/Example.csproj; do
  dotnet build -nologo -v q "$project"
done
set +e

runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
started_rabbit=""
if ! rabbitmqctl -q status >/dev/null 2>&1; then
  rabbitmq-server -detached && started_rabbit=yes
fi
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
(cd 001_ComponentSpaceTraceListeners/tests/bin/Debug/net48 && mono "$runner" Tests.dll) || failed=1
exit $failed
