#!/usr/bin/env bash
# Stand-in for the program's installer: installs the Debian packages the program and its tests
# need, and registers the install folders in Mono's registry
# (HKLM\SOFTWARE\Humanus\8.0\Aplicativo: DirSistema, DirTemp). Run as root; it can be run again.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dirsis=${HUMANUS_DIR:-/opt/humanus}

packages=(mono-complete xvfb xauth)
if ! dpkg -s "${packages[@]}" >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${packages[@]}"
fi

# regkey PATH NAME=VALUE...: writes the values of HKLM\PATH as Mono keeps them.
regkey() {
  local dir="/etc/mono/registry/LocalMachine/$(echo "$1" | tr 'A-Z\\' 'a-z/')"; shift
  mkdir -p "$dir"
  { echo "<values>"
    for pair in "$@"; do echo "  <value name=\"${pair%%=*}\" type=\"string\">${pair#*=}</value>"; done
    echo "</values>"; } > "$dir/values.xml"
}

mkdir -p "$dirsis/help" "$dirsis/temp"
regkey 'SOFTWARE\Humanus\8.0\Aplicativo' "DirSistema=$dirsis" "DirTemp=$dirsis/temp"
echo "setup: DirSistema=$dirsis"
