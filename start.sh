#!/usr/bin/env bash
# Starts the program: MariaDB up (database made on first use), a display, MONO_IOMAP=all, mono on the built exe.
cd "$(dirname "$0")"
bash RechargeMySQL/setup-db.sh recharge || exit 1
export DISPLAY=${DISPLAY:-:99} MONO_IOMAP=all
xdpyinfo >/dev/null 2>&1 || pgrep -x Xvfb >/dev/null || { Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 2; }
[ -f RechargeMySQL/src/bin/Debug/RechargeMySQL.exe ] || dotnet build RechargeServer.slnx -nologo -v q || exit 1
[ -f RechargeMySQL/src/bin/Debug/facebook/FacebookMessage.jar ] || bash stubs/ChatBridge/build.sh RechargeMySQL/src/bin/Debug
[ -f stubs/PtyShim/ptyshim.so ] || gcc -shared -fPIC -o stubs/PtyShim/ptyshim.so stubs/PtyShim/ptyshim.c -ldl
export LD_PRELOAD=$PWD/stubs/PtyShim/ptyshim.so
cd RechargeMySQL/src/bin/Debug && exec mono RechargeMySQL.exe
