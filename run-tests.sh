#!/usr/bin/env bash
# Builds every part (Enterprise.sln), starts the stand-ins the tests need, runs every test project under Mono and Xvfb,
# and fails if any test fails.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Enterprise.sln -v q -nologo || exit 1

# The SQL Server stand-in, on 127.0.0.1:1433 with a fresh data folder.
data=$(mktemp -d)
spid=; xpid=
trap 'kill $spid $xpid 2>/dev/null; rm -rf "$data"' EXIT
server=stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll
if [ -f "$server" ]; then
  dotnet "$server" --data "$data" > "$data/server.log" 2>&1 &
  spid=$!
  for _ in $(seq 100); do grep -q listening "$data/server.log" && break; sleep 0.2; done
fi

# One virtual display for every test run; Xvfb picks a free display number itself and writes it once it is ready. It
# does not reset when its last client leaves (-noreset): a program that connects during a reset cannot open the display.
Xvfb -displayfd 1 -screen 0 1280x1024x24 -nolisten tcp -noreset > "$data/display" 2> "$data/xvfb.log" &
xpid=$!
for _ in $(seq 100); do [ -s "$data/display" ] && break; sleep 0.2; done
export DISPLAY=:$(head -n 1 "$data/display")
export PATH="$PWD/stubs/osql:$PATH"

# The console runner is copied beside each test dll, so that Application.StartupPath, where the programs keep their
# settings files, is the test's own output folder.
runner=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: *//')/xunit.runner.console/2.9.3/tools/net472
passed=0; failed=0; status=0
for dll in [0-9]*/tests/bin/Debug/*.Tests.dll; do
  [ -f "$dll" ] || continue
  echo "== $dll"
  cp -n "$runner"/xunit.* "$(dirname "$dll")/"
  # The tests run in the runner's own application domain (-appdomains denied), which then reads the test assembly's
  # settings as its own: Mono can spin for ever unloading a test domain when it aborts that domain's timer thread.
  [ -f "$dll.config" ] && cp "$dll.config" "$(dirname "$dll")/xunit.console.exe.config"
  # A part that talks over the network (009) runs its tests in a network namespace of its own.
  wrap=; [ -x "${dll%%/*}/run-isolated.sh" ] && wrap="${dll%%/*}/run-isolated.sh"
  # A run that has not ended in ten minutes is stopped, with all it started (timeout signals its whole process group),
  # and run once more; its output goes to a file, so that nothing it leaves running can hold this script up. -verbose
  # names each test as it starts, so a stopped run shows where it stood.
  for try in 1 2; do
    $wrap timeout -k 10 600 mono "$(dirname "$dll")/xunit.console.exe" "$dll" -parallel none -noshadow -appdomains denied -verbose > "$data/out" 2>&1
    rc=$?; out=$(cat "$data/out")
    [ "$rc" -eq 124 ] || [ "$rc" -eq 137 ] || break
    echo "$out" | tail -n 5; echo "(stopped after 600 s, try $try)"
  done
  echo "$out" | grep -vE '^\s*$|\[(STARTING|FINISHED)\]' | tail -n 40
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -n 1)
  t=$(echo "$line" | sed -nE 's/.*Total: ([0-9]+).*/\1/p'); f=$(echo "$line" | sed -nE 's/.*Failed: ([0-9]+).*/\1/p')
  s=$(echo "$line" | sed -nE 's/.*Skipped: ([0-9]+).*/\1/p')
  if [ -z "$t" ]; then failed=$((failed + 1)); status=1; continue; fi
  passed=$((passed + t - ${f:-0} - ${s:-0})); failed=$((failed + ${f:-0}))
  [ "$rc" -eq 0 ] || status=1
done
echo "$passed passed, $failed failed"
exit $status
