#!/usr/bin/env bash
# Stand-in for the board's serial line: a socat pty pair whose program end is /dev/ttyUSB0,
# the board stand-in (board.py) on the other end, and ptyfix.so preloaded so that Mono's
# SerialPort opens the pty. Runs the command given, then stops what it started.
# Board options go in BOARD_ARGS, e.g. BOARD_ARGS="--id 7 --modo 0" stubs/board/with-board.sh CMD...
set -u
here=$(cd "$(dirname "$0")" && pwd)
work=$(mktemp -d)
socat_pid= board_pid=
limpia() {
    kill $board_pid $socat_pid 2>/dev/null
    wait $board_pid $socat_pid 2>/dev/null
    rm -rf "$work"
}
trap limpia EXIT
trap 'exit 143' INT TERM
gcc -shared -fPIC -O2 -o "$work/ptyfix.so" "$here/ptyfix.c" -ldl || exit 1
socat pty,raw,echo=0,link=/dev/ttyUSB0 "pty,raw,echo=0,link=$work/board" &
socat_pid=$!
for _ in $(seq 50); do [ -e /dev/ttyUSB0 ] && [ -e "$work/board" ] && break; sleep 0.1; done
/usr/bin/python3 "$here/board.py" --port "$work/board" ${BOARD_ARGS:-} &
board_pid=$!
sleep 2
LD_PRELOAD="$work/ptyfix.so" "$@"
