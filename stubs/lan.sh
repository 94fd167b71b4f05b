#!/usr/bin/env bash
# The private LAN for ZalsaZa and its stand-in ARVIGOs: one network namespace for the computer that
# runs the program, one for each stand-in device, joined on a bridge that lives in a namespace of
# its own, with addresses from 10.77.0.0/24 and nothing routed outside. Run as root.
#   lan.sh up | down            bring the LAN up (safe to run twice) or remove it
#   lan.sh start | stop [NAME]  start or stop the stand-in ARVIGOs (arvigo1 older, arvigo2 newer)
#   lan.sh exec NAME CMD...     run a command in a namespace (pc, arvigo1, arvigo2)
#   lan.sh test                 build, bring all up and run the tests in the computer's namespace
#   lan.sh program              build, bring all up and start the program in the computer's namespace
# Without a DISPLAY, test and program start Xvfb on :77.
set -eu

LAN=zalsaza-lan
HOSTS="pc:10.77.0.1 arvigo1:10.77.0.11:older arvigo2:10.77.0.12:newer"
ROOT=$(cd "$(dirname "$0")/.." && pwd)
RUN=/run/zalsaza
ARVIGO=$ROOT/stubs/Arvigo/bin/Debug/net48/Arvigo.exe

has_ns() { ip netns list | grep -qw "^$1"; }
field() { for h in $HOSTS; do if [ "${h%%:*}" = "$1" ]; then echo "$h" | cut -d: -f"$2"; fi; done; }
devices() { [ $# -gt 0 ] && echo "$@" || echo arvigo1 arvigo2; }

add_host() {
    local ns=zalsaza-$1 addr=$2
    has_ns "$ns" && return 0
    ip netns add "$ns"
    ip link add eth0 netns "$ns" type veth peer name "v-$1" netns $LAN
    ip -n $LAN link set "v-$1" master br0 up
    ip -n "$ns" link set lo up
    ip -n "$ns" addr add "$addr/24" broadcast 10.77.0.255 dev eth0
    ip -n "$ns" link set eth0 up
    # The program broadcasts to 255.255.255.255: it stays on this LAN.
    ip -n "$ns" route add broadcast 255.255.255.255 dev eth0 src "$addr" table local
    # Dns.GetHostEntry(Dns.GetHostName()) gives the namespace's own address.
    mkdir -p "/etc/netns/$ns"
    printf '127.0.0.1 localhost\n%s %s\n' "$addr" "$(hostname)" > "/etc/netns/$ns/hosts"
}

stop_device() {
    if [ -f "$RUN/$1.pid" ]; then
        local pid
        pid=$(cat "$RUN/$1.pid")
        kill "$pid" 2>/dev/null || true
        while kill -0 "$pid" 2>/dev/null; do sleep 0.1; done
        rm -f "$RUN/$1.pid"
    fi
}

start_device() {
    local addr unit
    addr=$(field "$1" 2)
    unit=$(field "$1" 3)
    stop_device "$1"
    mkdir -p $RUN
    ip netns exec "zalsaza-$1" mono "$ARVIGO" "$unit" "$addr" > "$RUN/$1.log" 2>&1 &
    echo $! > "$RUN/$1.pid"
    # Ready once its setup console answers a session (which also warms it up).
    for _ in $(seq 100); do
        ip netns exec zalsaza-pc bash -c "exec 3<>/dev/tcp/$addr/9999 && printf '\r8\r' >&3 && timeout 5 cat <&3" > /dev/null 2>&1 && return 0
        sleep 0.1
    done
    echo "stand-in $1 did not start" >&2
    return 1
}

display() {
    if [ -z "${DISPLAY:-}" ]; then
        Xvfb :77 > /dev/null 2>&1 &
        export DISPLAY=:77
        sleep 1
    fi
}

case "${1:-}" in
up)
    if ! has_ns $LAN; then
        ip netns add $LAN
        ip -n $LAN link add br0 type bridge
        ip -n $LAN link set br0 up
    fi
    for h in $HOSTS; do add_host "${h%%:*}" "$(echo "$h" | cut -d: -f2)"; done
    ;;
down)
    for d in $(devices); do stop_device "$d"; done
    for h in $HOSTS; do
        ns=zalsaza-${h%%:*}
        if has_ns "$ns"; then ip netns del "$ns"; fi
        rm -rf "/etc/netns/$ns"
    done
    if has_ns $LAN; then ip netns del $LAN; fi
    ;;
start)
    shift
    for d in $(devices "$@"); do start_device "$d"; done
    ;;
stop)
    shift
    for d in $(devices "$@"); do stop_device "$d"; done
    ;;
exec)
    ns=zalsaza-$2
    shift 2
    exec ip netns exec "$ns" "$@"
    ;;
test | program)
    dotnet build "$ROOT/stubs/Arvigo/Arvigo.vbproj"
    dotnet build "$ROOT/tests/ZalsaZa.Tests/ZalsaZa.Tests.vbproj"
    bash "$0" up
    bash "$0" start
    display
    rc=0
    if [ "$1" = test ]; then
        ip netns exec zalsaza-pc dotnet test "$ROOT/tests/ZalsaZa.Tests/ZalsaZa.Tests.vbproj" --no-build || rc=$?
    else
        ip netns exec zalsaza-pc mono "$ROOT/src/bin/Debug/net48/ZalsaZa.exe" || rc=$?
    fi
    bash "$0" stop
    exit $rc
    ;;
*)
    sed -n '2,11p' "$0" >&2
    exit 2
    ;;
esac
