#!/usr/bin/env bash
# Installs Debian's packages that building, testing and starting need (the .NET SDK is on the machine).
set -euo pipefail
packages=(mono-complete mariadb-server unixodbc odbc-mariadb xvfb xauth openbox cups printer-driver-cups-pdf)
missing=()
for p in "${packages[@]}"; do
  dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p")
done
if [ ${#missing[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
fi
