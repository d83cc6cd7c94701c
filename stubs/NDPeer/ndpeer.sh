#!/bin/bash
# Stand-in for the device at the far end of DraveRa's serial line (a Heidenhain ND 2xx B / ND 7xx
# readout, or any controller for a plain send/receive), which cannot be had here. socat gives it
# the other end of a pty that stands for the serial port; DraveRa's COMn is the pty
# (MSCOMM_COMn=/tmp/ttyA in the environment, or the COMn app setting in DraveRa.exe.config):
#
#   socat pty,raw,echo=0,link=/tmp/ttyA EXEC:"ndpeer.sh nd DIR"
#       the unit: answers the program's commands, keeps what it is sent
#   socat pty,raw,echo=0,link=/tmp/ttyA EXEC:"ndpeer.sh send FILE"
#       the unit's output key, pressed once Communication > Receive waits: sends FILE
#
# nd: a command is ESC, S or T, four digits and CR. S0000 resets the unit and gets no answer (the
# program pauses after it instead of waiting); every other command gets ACK (chr 6), anything else
# NAK (chr 21). T0101 moves to the next menu item, T0104 is ENT: the first two confirm the code
# number that the digit commands typed, the next one outputs the item as DIR/<item>.txt (item = the
# number of T0101 before it; 0 is the parameter list). All bytes that are no command are appended
# to DIR/received.txt (emptied at start). send: line by line, as a unit sends at its own pace, then
# it stays on the line until the port is closed.
export LC_ALL=C
esc=$'\e' ack=$'\x06' nak=$'\x15'

send() {
  sleep 0.3
  while IFS= read -r l; do printf '%s\n' "$l"; sleep 0.02; done < "$1"
  [ -n "$l" ] && printf '%s' "$l"
}

case $1 in
send) send "$2"; cat > /dev/null ;;
nd)
  out=$2/received.txt; : > "$out"; ent=0 item=0
  while :; do
    IFS= read -r -d $'\r' -t 0.3 part; st=$? rec=$pend$part pend=
    # A pause ends a piece of data that has no CR after it (such as the LF of a last line).
    if [ $st -gt 128 ]; then [[ $rec == *"$esc"* ]] && pend=$rec || printf '%s' "$rec" >> "$out"; continue; fi
    [ $st -ne 0 ] && break
    if [[ $rec != *"$esc"* ]]; then printf '%s\r' "$rec" >> "$out"; continue; fi
    printf '%s' "${rec%%"$esc"*}" >> "$out"
    cmd=${rec#*"$esc"}
    case $cmd in
      S0000) ent=0 item=0 ;;
      [ST][0-9][0-9][0-9][0-9])
        printf '%s' "$ack"
        case $cmd in
          T0101) item=$((item + 1)) ;;
          T0104) ent=$((ent + 1)); [ $ent -gt 2 ] && send "$2/$item.txt" ;;
        esac ;;
      *) printf '%s' "$nak" ;;
    esac
  done ;;
*) echo "usage: $0 nd DIR | send FILE" >&2; exit 2 ;;
esac
