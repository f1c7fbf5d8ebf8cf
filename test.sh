#!/usr/bin/env bash
# Installs what a clean machine lacks, starts MariaDB and Xvfb, makes the databases, builds everything and runs
# all tests. Ends with a line "N passed, N failed".
set -u
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v mysqld >/dev/null || command -v mariadbd >/dev/null || need="$need mariadb-server"
command -v Xvfb >/dev/null || need="$need xvfb"
command -v socat >/dev/null || need="$need socat"
if [ -n "$need" ]; then
  apt-get update -q >/dev/null && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need >/dev/null || exit 1
fi
export DISPLAY=${DISPLAY:-:99} MONO_IOMAP=all
xdpyinfo >/dev/null 2>&1 || pgrep -x Xvfb >/dev/null || { Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 2; }
bash RechargeMySQL/setup-db.sh recharge || exit 1
bash RechargeMySQL/setup-db.sh recharge_test fresh || exit 1
gcc -shared -fPIC -o stubs/PtyShim/ptyshim.so stubs/PtyShim/ptyshim.c -ldl || exit 1
export LD_PRELOAD=$PWD/stubs/PtyShim/ptyshim.so
dotnet build RechargeServer.slnx -nologo -v q 2>&1 | grep -E "error|Build succeeded" | sort -u
[ "${PIPESTATUS[0]}" = 0 ] || { echo "0 passed, 1 failed"; exit 1; }
bash stubs/ChatBridge/build.sh RechargeMySQL/src/bin/Debug RechargeMySQL/tests/bin/Debug || exit 1
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472 -maxdepth 0)
passed=0; failed=0
for dir in RechargeMySQL/tests/bin/Debug GateWayLogic/tests/bin/Debug; do
  cp "$runner"/* "$dir"/
  dll=$(ls "$dir"/*.Tests.dll)
  rm -f "$dir/results.xml"
  (cd "$dir" && exec mono xunit.console.exe "$(basename "$dll")" -noshadow -noappdomain -xml results.xml) > "$dir/output.txt" 2>&1 &
  runner_pid=$!
  # Mono may wait at exit for a worker that is still in its pass: once the results are written, it gets 15 s.
  for i in $(seq 1 1200); do
    kill -0 $runner_pid 2>/dev/null || break
    grep -q "</assemblies>" "$dir/results.xml" 2>/dev/null && { sleep 15; kill -9 $runner_pid 2>/dev/null; break; }
    sleep 1
  done
  grep -vE "^\s*$" "$dir/output.txt"
  t=$(grep -o 'total="[0-9]*"' "$dir/results.xml" | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$dir/results.xml" | head -1 | tr -dc 0-9)
  e=$(grep -o 'errors="[0-9]*"' "$dir/results.xml" | head -1 | tr -dc 0-9)
  [ -n "$t" ] || { t=1; f=1; }
  passed=$((passed + t - ${f:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
done
echo "$passed passed, $failed failed"
[ "$failed" = 0 ]
