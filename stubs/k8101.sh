#!/usr/bin/env bash
# Starts the stand-ins that this machine needs in place of the K8101 on USB, and the programs
# with them (see README.md):
#   stubs/k8101.sh run PROGRAM [--no-emulator]  start 002, 003, 005 or 007 with the emulator
#                                               (002 with the POP3 server, 005 with Twitter's)
#   stubs/k8101.sh emulator                     start socat's pty pair and the device emulator
#   stubs/k8101.sh press short|long             press the emulated button
#   stubs/k8101.sh stop                         stop the emulator and socat
#   stubs/k8101.sh exec COMMAND...              run a command with what the programs need
#   stubs/k8101.sh pop3                         start the POP3 server on 127.0.0.1:1110
#   stubs/k8101.sh mail USER FILE               put a message (a file in RFC 822 form) in USER's box
#   stubs/k8101.sh twitter                      start the Twitter stand-in on 127.0.0.1:8102, serving
#                                               $K8101_RUN/timeline.json to the user k8101_tester
# The emulator's log and LCD picture: $K8101_RUN/emulator.log and lcd.png (/tmp/k8101 by default).
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
run=${K8101_RUN:-/tmp/k8101}
mkdir -p "$run" "$root/stubs/bin"
for name in serialshim kernel32 openurl; do
    [ "$root/stubs/bin/lib$name.so" -nt "$root/stubs/$name/$name.c" ] ||
        LD_PRELOAD= gcc -shared -fPIC -O2 -o "$root/stubs/bin/lib$name.so" "$root/stubs/$name/$name.c" -ldl
done
# The registry's Run key, which Windows always has, in Mono's registry.
mkdir -p ~/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run

stop() {
    for name in emulator socat; do
        [ -f "$run/$name.pid" ] && kill "$(cat "$run/$name.pid")" 2>/dev/null || true
        rm -f "$run/$name.pid"
    done
    rm -f "$run/tty" "$run/device"
}

emulator() {
    stop
    socat pty,raw,echo=0,link="$run/tty" pty,raw,echo=0,link="$run/device" >/dev/null 2>&1 &
    echo $! > "$run/socat.pid"
    for _ in $(seq 50); do [ -e "$run/device" ] && break; sleep 0.1; done
    [ -p "$run/button" ] || mkfifo "$run/button"
    : > "$run/emulator.log"
    mono "$root/stubs/K8101Emulator/bin/Debug/net48/K8101Emulator.exe" "$run/device" "$run/lcd.png" 0<>"$run/button" >> "$run/emulator.log" 2>&1 &
    echo $! > "$run/emulator.pid"
    for _ in $(seq 100); do [ -s "$run/lcd.png" ] && [ "$run/lcd.png" -nt "$run/socat.pid" ] && break; sleep 0.1; done
}

# What a program needs here: the serial-line and URL-opening shims, kernel32's Sleep, the
# Twitter stand-in's address, the WMI setting naming the emulator's port with the K8101's USB ids, and a display.
export K8101_RUN="$run"
export LD_PRELOAD="$root/stubs/bin/libserialshim.so $root/stubs/bin/libopenurl.so"
export LD_LIBRARY_PATH="$root/stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export TWITTER_API_URL=http://127.0.0.1:8102
export WMI_SERIAL_PORTS="$run/tty=USB\\VID_10CF&PID_8101\\5&2B1C3A7F&0&2"

# Whether a server answers on this port of 127.0.0.1 (a pid or log left by an earlier run proves nothing).
listening() { (: < "/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

pop3() {
    listening 1110 && return
    mkdir -p "$run/dovecot/state" "$run/mail"
    chown nobody:nogroup "$run/mail"
    sed -e "s|@RUN@|$run|g" -e "s|@ROOT@|$root|g" "$root/stubs/dovecot/dovecot.conf" > "$run/dovecot.conf"
    dovecot -c "$run/dovecot.conf" </dev/null >/dev/null 2>&1
}

mail() {
    box="$run/mail/$1"
    mkdir -p "$box/new" "$box/cur" "$box/tmp"
    cp "$2" "$box/new/$(date +%s%N).k8101"
    chown -R nobody:nogroup "$box"
}

twitter() {
    listening 8102 && return
    [ -f "$run/timeline.json" ] || echo '[]' > "$run/timeline.json"
    mono "$root/stubs/TwitterServer/bin/Debug/net48/TwitterServer.exe" http://127.0.0.1:8102/ "$run/timeline.json" k8101_tester > "$run/twitter.log" 2>&1 &
    for _ in $(seq 300); do listening 8102 && break; sleep 0.1; done
}

case "$1" in
    pop3) pop3 ;;
    twitter) twitter ;;
    mail) mail "$2" "$3" ;;
    emulator) emulator ;;
    stop) stop ;;
    press) echo "$2" > "$run/button" ;;
    run|exec)
        if [ -z "$DISPLAY" ]; then
            Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
            export DISPLAY=:99
            sleep 1
            # A system tray for the programs' tray icons.
            trayer --edge top --align right --widthtype request --height 24 >/dev/null 2>&1 &
            sleep 1
        fi
        if [ "$1" = exec ]; then shift; exec "$@"; fi
        if [ "$3" = "--no-emulator" ]; then stop; else emulator; fi
        if [ "$2" = 002 ]; then pop3; fi
        if [ "$2" = 005 ]; then twitter; fi
        exe=$(ls "$root/$2"_*/src/bin/Debug/net48/*.exe | head -n 1)
        cd "$(dirname "$exe")"
        exec mono "$exe"
        ;;
    *) sed -n '2,14p' "$0"; exit 2 ;;
esac
