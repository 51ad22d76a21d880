#!/usr/bin/env bash
# Stand-in for the serial line display, which this machine lacks.
# display.sh PORT: PORT (a path; COM1 is a link in the working folder) becomes one end of a
# virtual serial cable from socat; the other end prints what the display shows, each Chr(12)
# (clear) starting a new screen on a new line.
# display.sh PORT COMMAND...: the same in the background while COMMAND runs with ptyioctl.so
# preloaded, so that Mono's SerialPort can open the pseudo-terminal; PORT - makes no display.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
[ "$stubs/ptyioctl.so" -nt "$stubs/ptyioctl.c" ] || gcc -shared -fPIC -o "$stubs/ptyioctl.so" "$stubs/ptyioctl.c" -ldl
port=$1
shift
show() { exec socat -u PTY,link="$port",raw,echo=0 SYSTEM:'exec stdbuf -o0 tr \\\\f \\\\n'; }
[ $# = 0 ] && show
if [ "$port" != - ]; then
    show &
    trap 'kill $!' EXIT
    while [ ! -e "$port" ]; do sleep 0.1; done
fi
LD_PRELOAD="$stubs/ptyioctl.so${LD_PRELOAD:+:$LD_PRELOAD}" "$@"
