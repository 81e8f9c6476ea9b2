#!/usr/bin/env bash
# SNMP test agent for the device set-up library (137 SnmpLib): Debian's snmpd on 127.0.0.1 at a free
# port, with its own config and data in a temp folder. sysName and sysLocation are snmpd's own
# (writable with the "private" community); the printer's enterprise objects under
# 1.3.6.1.4.1.18334.1.1.2.1.5.7.1 are kept by .ci/snmp-printer-oids.pl. Writes build/snmp.settings
# (host, port, dir), which the tests read unless PSA_SNMP_SETTINGS names another file.
# .ci/teardown-snmp.sh stops it.
set -eu
cd "$(dirname "$0")/.."
ROOT=$(pwd)
SETTINGS=build/snmp.settings
PORT=${PSA_SNMP_PORT:-16100}
PATH=$PATH:/usr/sbin

if ! command -v snmpd >/dev/null; then
  SUDO=""; [ "$(id -u)" -ne 0 ] && SUDO="sudo"
  export DEBIAN_FRONTEND=noninteractive
  $SUDO apt-get update
  $SUDO apt-get install -y --no-install-recommends snmpd
fi

bash .ci/teardown-snmp.sh
DIR=$(mktemp -d "${TMPDIR:-/tmp}/psa-snmp.XXXXXX")
mkdir -p build

# first free UDP port from PORT on
while ss -Hlun "sport = :$PORT" 2>/dev/null | grep -q .; do PORT=$((PORT + 1)); done

TCPIP=.1.3.6.1.4.1.18334.1.1.2.1.5.7.1
printf '%s\t%s\t%s\n' \
  $TCPIP.1.1.3.1 ipaddress 127.0.0.1 \
  $TCPIP.1.1.4.1 ipaddress 255.0.0.0 \
  $TCPIP.1.1.5.1 ipaddress 0.0.0.0 \
  $TCPIP.1.1.6.1 integer 0 \
  $TCPIP.1.1.7.1 integer 0 \
  $TCPIP.3.0 integer 1 \
  $TCPIP.4.1.2.1 integer 1 \
  $TCPIP.4.1.3.1 string '' \
  $TCPIP.4.1.4.1 string '' \
  $TCPIP.4.1.5.1 string '' \
  $TCPIP.4.1.6.1 integer 64 > "$DIR/printer-oids.tsv"

cat > "$DIR/snmpd.conf" <<CONF
agentAddress udp:127.0.0.1:$PORT
rocommunity public 127.0.0.1
rwcommunity private 127.0.0.1
sysObjectID .1.3.6.1.4.1.18334.1.1.1.2.1.101.2
pass_persist .1.3.6.1.4.1.18334.1.1.2.1.5.7.1 /usr/bin/perl $ROOT/.ci/snmp-printer-oids.pl $DIR/printer-oids.tsv
CONF

SNMP_PERSISTENT_DIR="$DIR" snmpd -C -c "$DIR/snmpd.conf" -p "$DIR/snmpd.pid" -Lf "$DIR/snmpd.log" -M /dev/null -m "" -I -smux
printf 'host=127.0.0.1\nport=%s\ndir=%s\n' "$PORT" "$DIR" > "$SETTINGS"
for i in $(seq 1 50); do [ -f "$DIR/snmpd.pid" ] && break; sleep 0.1; done
echo "SNMP test agent on 127.0.0.1:$PORT, data in $DIR"
