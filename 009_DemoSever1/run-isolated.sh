#!/usr/bin/env bash
# Runs a command (by default the discovery server, from its own folder) in a network namespace of its own: only the
# loopback is there, carrying this host's address, so the server's probe of its /24 and its replies stay on this machine.
# usage: 009_DemoSever1/run-isolated.sh [command ...]
set -eu
here=$(cd "$(dirname "$0")" && pwd)
addr=$(hostname -I 2>/dev/null | awk '{print $1}')
[ -n "$addr" ] || addr=127.0.0.1
[ $# -gt 0 ] || set -- bash -c "cd '$here/src/bin/Debug' && exec mono DemoSever_1.exe"
exec unshare --net bash -c 'ip link set lo up; [ "$0" = 127.0.0.1 ] || ip addr add "$0/32" dev lo; export MONO_IOMAP=all; exec "$@"' "$addr" "$@"
