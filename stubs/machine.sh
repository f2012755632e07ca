#!/bin/bash
# Stand-in for the CNC machine at the far end of the serial line (a device). It plays the machine
# on one end of a socat pty pair whose other end the program opens as its port:
#   socat -d -d pty,raw,echo=0,link=/tmp/gardenor-ttyA pty,raw,echo=0,link=/tmp/gardenor-ttyB &
#   stubs/machine.sh store FILE [TTY]  takes the program sent to it (from the first % to the
#                                      closing %, as a control reads tape form) and stores it in FILE
#   stubs/machine.sh send FILE [TTY]   sends the program FILE, as the machine's punch does
# TTY is the machine's end, /tmp/gardenor-ttyB by default. Mono's SerialPort needs
# LD_PRELOAD=.../ptyshim.so to open the program's end (see native/ptyshim.c).
what=$1 file=$2 tty=${3:-/tmp/gardenor-ttyB}
exec 3<>"$tty" && stty raw -echo <&3 || exit 1
case $what in
  store) # read through a pipe: on a terminal, bash's read would turn CR into LF
    exec 4< <(exec cat <&3)
    IFS= read -r -d % -u 4 _ && IFS= read -r -d % -u 4 body && printf '%%%s%%' "$body" > "$file"
    kill $! ;;
  send) cat "$file" >&3 && sleep 1 ;;
  *) echo "usage: $0 store|send FILE [TTY]" >&2; exit 2 ;;
esac
