#!/usr/bin/env bash
# Stand-in for the game's installer: records the given install folder in Mono's registry store
# ($MONO_REGISTRY_PATH, else /etc/mono/registry), as the value that the program's start-up reads.
# Use: stubs/installer.sh FOLDER
set -eu
folder=$(cd "$1" && pwd)/
folder=${folder//&/&amp;}
folder=${folder//</&lt;}
key="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/playonline/installfolder"
mkdir -p "$key"
printf '<values>\n<value name="0001" type="string">%s</value>\n</values>\n' "$folder" > "$key/values.xml"
