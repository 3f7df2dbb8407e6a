#!/bin/bash
# Stand-in for the server PC's network: runs the command given in a network namespace of its own
# (with its own sysfs), so no packet leaves this machine. It holds lo, with the routes for broadcast
# and multicast, and the two LAN adapters that 018 and 021 find by name ("Lan", "Lan2") as a veth
# pair lan1/lan2 with an address each.
exec unshare -n -m bash -c '
  mount -t sysfs sysfs /sys
  ip link set lo up
  ip route add broadcast 255.255.255.255 dev lo table local src 127.0.0.1
  ip route add 224.0.0.0/4 dev lo src 127.0.0.1
  ip link add lan1 type veth peer name lan2
  ip addr add 10.10.1.1/24 dev lan1
  ip addr add 10.10.2.1/24 dev lan2
  ip link set lan1 up
  ip link set lan2 up
  exec "$@"' netns "$@"
