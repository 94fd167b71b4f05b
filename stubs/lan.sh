#!/usr/bin/env bash
# The private LAN for ZalsaZa and its stand-in ARVIGOs: one network namespace for the computer that
# runs the program, one for each stand-in device, joined on a bridge that lives in a namespace of
# its own, with addresses from 10.77.0.0/24 and nothing routed outside.
#   lan.sh up | down            bring the LAN up (safe to run twice) or remove it
#   lan.sh exec NS COMMAND...   run a command in a namespace (pc, arvigo1, arvigo2)
set -eu

LAN=zalsaza-lan
HOSTS="pc:10.77.0.1 arvigo1:10.77.0.11 arvigo2:10.77.0.12"

has_ns() { ip netns list | grep -qw "^$1"; }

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

case "${1:-}" in
up)
    if ! has_ns $LAN; then
        ip netns add $LAN
        ip -n $LAN link add br0 type bridge
        ip -n $LAN link set br0 up
    fi
    for h in $HOSTS; do add_host "${h%%:*}" "${h#*:}"; done
    ;;
down)
    for h in $HOSTS; do
        ns=zalsaza-${h%%:*}
        has_ns "$ns" && ip netns del "$ns"
        rm -rf "/etc/netns/$ns"
    done
    has_ns $LAN && ip netns del $LAN
    true
    ;;
exec)
    ns=zalsaza-$2
    shift 2
    exec ip netns exec "$ns" "$@"
    ;;
*)
    echo "usage: $0 up | down | exec NS COMMAND..." >&2
    exit 2
    ;;
esac
