#!/usr/bin/env bash
# Native stand-in for MltDiscover.dll (036's SNMP discovery, stubs/MltDiscover): Debian's compiler and
# net-snmp build it as build/native/MltDiscover.dll, which 036's project copies beside its assembly.
set -eu
cd "$(dirname "$0")/.."
if ! command -v gcc >/dev/null || [ ! -f /usr/include/net-snmp/net-snmp-config.h ]; then
  SUDO=""; [ "$(id -u)" -ne 0 ] && SUDO="sudo"
  export DEBIAN_FRONTEND=noninteractive
  $SUDO apt-get update
  $SUDO apt-get install -y --no-install-recommends gcc libc6-dev libsnmp-dev
fi
mkdir -p build/native
gcc -shared -fPIC -O2 -Wall -o build/native/MltDiscover.dll stubs/MltDiscover/mltdiscover.c $(net-snmp-config --libs 2>/dev/null || echo -lnetsnmp)
echo "built build/native/MltDiscover.dll"
