#!/usr/bin/env bash
# Stops the SNMP test agent that .ci/setup-snmp.sh started and removes its temp folder.
cd "$(dirname "$0")/.."
SETTINGS=build/snmp.settings
[ -f "$SETTINGS" ] || exit 0
DIR=$(sed -n 's/^dir=//p' "$SETTINGS")
if [ -n "$DIR" ] && [ -f "$DIR/snmpd.pid" ]; then
  PID=$(cat "$DIR/snmpd.pid")
  kill "$PID" 2>/dev/null
  for i in $(seq 1 50); do kill -0 "$PID" 2>/dev/null || break; sleep 0.1; done
fi
case "$DIR" in */psa-snmp.*) rm -rf "$DIR" ;; esac
rm -f "$SETTINGS"
exit 0
