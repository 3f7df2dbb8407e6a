#!/bin/sh
# Stand-in for the Windows registry keys that Windows always has and 021 (DalneLio) opens without
# a check: it creates them in Mono's file registry (a directory per key, names in lower case), the
# user part under ~/.mono/registry, the machine part under $MONO_REGISTRY_PATH (Mono's default
# when unset).
user="$HOME/.mono/registry/CurrentUser"
machine="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine"
for key in "appevents/schemes/apps/.default/.default/.current" \
           "software/microsoft/windows/currentversion/explorer/startpage" \
           "software/microsoft/windows/currentversion/explorer/stuckrects2"; do
    mkdir -p "$user/$key"
done
mkdir -p "$machine/software/microsoft/windows nt/currentversion/winlogon"
