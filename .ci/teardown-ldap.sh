#!/usr/bin/env bash
# Stops the LDAP test server that .ci/setup-ldap.sh started and removes its temp folder.
cd "$(dirname "$0")/.."
SETTINGS=build/ldap.settings
[ -f "$SETTINGS" ] || exit 0
DIR=$(sed -n 's/^dir=//p' "$SETTINGS")
if [ -n "$DIR" ] && [ -f "$DIR/slapd.pid" ]; then
  PID=$(cat "$DIR/slapd.pid")
  kill "$PID" 2>/dev/null
  for i in $(seq 1 50); do kill -0 "$PID" 2>/dev/null || break; sleep 0.1; done
fi
case "$DIR" in */psa-ldap.*) rm -rf "$DIR" ;; esac
rm -f "$SETTINGS"
exit 0
