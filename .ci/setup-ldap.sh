#!/usr/bin/env bash
# LDAP test server for the import libraries (043 LDAPSearchLib, 112 LDAPImportLib): Debian's slapd
# on 127.0.0.1 at a free non-privileged port, with its own config and data in a temp folder, loaded
# with tests/Imports.Tests/ldap-test.ldif. Writes build/ldap.settings (host, port, dir), which the
# tests read unless PSA_LDAP_SETTINGS names another file. .ci/teardown-ldap.sh stops it.
set -eu
cd "$(dirname "$0")/.."
SETTINGS=build/ldap.settings
PORT=${PSA_LDAP_PORT:-38900}
PATH=$PATH:/usr/sbin

if ! command -v slapd >/dev/null || ! command -v ldapsearch >/dev/null; then
  SUDO=""; [ "$(id -u)" -ne 0 ] && SUDO="sudo"
  export DEBIAN_FRONTEND=noninteractive
  # no system-wide directory: this script keeps its own
  echo "slapd slapd/no_configuration boolean true" | $SUDO debconf-set-selections
  $SUDO apt-get update
  $SUDO apt-get install -y --no-install-recommends slapd ldap-utils
fi

bash .ci/teardown-ldap.sh
DIR=$(mktemp -d "${TMPDIR:-/tmp}/psa-ldap.XXXXXX")
mkdir -p "$DIR/data" build

# first free port from PORT on
while (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null; do PORT=$((PORT + 1)); done

cat > "$DIR/slapd.conf" <<CONF
include /etc/ldap/schema/core.schema
include /etc/ldap/schema/cosine.schema
include /etc/ldap/schema/inetorgperson.schema
modulepath /usr/lib/ldap
moduleload back_mdb
pidfile $DIR/slapd.pid
database mdb
maxsize 10485760
suffix "dc=psa,dc=test"
directory $DIR/data
access to attrs=userPassword by anonymous auth by * none
access to * by * read
CONF

slapadd -q -f "$DIR/slapd.conf" -l tests/Imports.Tests/ldap-test.ldif
slapd -f "$DIR/slapd.conf" -h "ldap://127.0.0.1:$PORT/"
printf 'host=127.0.0.1\nport=%s\ndir=%s\n' "$PORT" "$DIR" > "$SETTINGS"

for i in $(seq 1 50); do
  ldapsearch -x -H "ldap://127.0.0.1:$PORT" -b "dc=psa,dc=test" -s base >/dev/null 2>&1 && break
  sleep 0.2
done
ldapsearch -x -H "ldap://127.0.0.1:$PORT" -b "dc=psa,dc=test" -s base dn >/dev/null
echo "LDAP test server on 127.0.0.1:$PORT, data in $DIR"
