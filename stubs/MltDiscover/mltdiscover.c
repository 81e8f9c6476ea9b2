/*
 * Stand-in for MltDiscover.dll, the Windows SNMP discovery library that 036's CDiscover calls
 * through Declare (GetMltDiscover, GetMibValue). Built on Debian with net-snmp as a shared object
 * named MltDiscover.dll, the file name Mono loads for that Declare. It asks each address for its
 * sysObjectID and MAC address (the first non-empty ifPhysAddress), or for one MIB value. The
 * agent's UDP port is 161 unless PSA_SNMP_PORT names another (the test agent's).
 * Results: 0 answered, 9 nothing answered or no such value, 1 bad arguments or no session.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <net-snmp/net-snmp-config.h>
#include <net-snmp/net-snmp-includes.h>

#define RESULT_OK 0
#define RESULT_ERROR 1
#define RESULT_NONE 9

static int initialised = 0;

static void init_once(void)
{
    if (initialised) return;
    setenv("MIBS", "", 0);
    netsnmp_ds_set_boolean(NETSNMP_DS_LIBRARY_ID, NETSNMP_DS_LIB_DONT_READ_CONFIGS, 1);
    netsnmp_ds_set_boolean(NETSNMP_DS_LIBRARY_ID, NETSNMP_DS_LIB_DISABLE_PERSISTENT_LOAD, 1);
    netsnmp_ds_set_boolean(NETSNMP_DS_LIBRARY_ID, NETSNMP_DS_LIB_DISABLE_PERSISTENT_SAVE, 1);
    init_snmp("mltdiscover");
    initialised = 1;
}

static netsnmp_session *open_session(const char *community, const char *ip, int timeout, int retries)
{
    netsnmp_session session;
    char peer[128];
    const char *port = getenv("PSA_SNMP_PORT");

    snmp_sess_init(&session);
    snprintf(peer, sizeof peer, "udp:%s:%s", ip, (port && *port) ? port : "161");
    session.peername = peer;
    session.version = SNMP_VERSION_1;
    session.community = (u_char *)community;
    session.community_len = strlen(community);
    session.timeout = timeout;          /* microseconds */
    session.retries = retries > 0 ? retries - 1 : 0;
    return snmp_open(&session);
}

/* One GET or GETNEXT; the reply is returned only when it carries a value. */
static netsnmp_pdu *request(netsnmp_session *ss, int command, const oid *name, size_t name_len)
{
    netsnmp_pdu *pdu = snmp_pdu_create(command), *response = NULL;
    snmp_add_null_var(pdu, name, name_len);
    if (snmp_synch_response(ss, pdu, &response) != STAT_SUCCESS || response == NULL) {
        if (response) snmp_free_pdu(response);
        return NULL;
    }
    if (response->errstat != SNMP_ERR_NOERROR || response->variables == NULL ||
        response->variables->type == SNMP_NOSUCHOBJECT || response->variables->type == SNMP_NOSUCHINSTANCE ||
        response->variables->type == SNMP_ENDOFMIBVIEW) {
        snmp_free_pdu(response);
        return NULL;
    }
    return response;
}

static void oid_text(const netsnmp_variable_list *v, char *buf, size_t size)
{
    size_t i, n = 0;
    buf[0] = '\0';
    for (i = 0; i < v->val_len / sizeof(oid) && n < size; i++)
        n += snprintf(buf + n, size - n, i ? ".%lu" : "%lu", (unsigned long)v->val.objid[i]);
}

static void value_text(const netsnmp_variable_list *v, char *buf, size_t size)
{
    switch (v->type) {
    case ASN_OCTET_STR: {
        size_t len = v->val_len < size - 1 ? v->val_len : size - 1;
        memcpy(buf, v->val.string, len);
        buf[len] = '\0';
        break;
    }
    case ASN_OBJECT_ID:
        oid_text(v, buf, size);
        break;
    case ASN_IPADDRESS:
        snprintf(buf, size, "%u.%u.%u.%u", v->val.string[0], v->val.string[1], v->val.string[2], v->val.string[3]);
        break;
    case ASN_COUNTER64:
        snprintf(buf, size, "%llu", ((unsigned long long)v->val.counter64->high << 32) | v->val.counter64->low);
        break;
    case ASN_INTEGER:
        snprintf(buf, size, "%ld", *v->val.integer);
        break;
    default:
        snprintf(buf, size, "%lu", (unsigned long)*v->val.integer);
        break;
    }
}

/* The first interface with a hardware address, as XX:XX:XX:XX:XX:XX; empty when none has one. */
static void mac_address(netsnmp_session *ss, char *buf, size_t size)
{
    static const oid if_phys[] = {1, 3, 6, 1, 2, 1, 2, 2, 1, 6};
    oid name[MAX_OID_LEN];
    size_t name_len = OID_LENGTH(if_phys), i, n;
    int guard;

    buf[0] = '\0';
    memcpy(name, if_phys, sizeof if_phys);
    for (guard = 0; guard < 64; guard++) {
        netsnmp_pdu *r = request(ss, SNMP_MSG_GETNEXT, name, name_len);
        netsnmp_variable_list *v;
        if (r == NULL) return;
        v = r->variables;
        if (v->name_length <= OID_LENGTH(if_phys) || memcmp(v->name, if_phys, sizeof if_phys) != 0) {
            snmp_free_pdu(r);
            return;
        }
        if (v->type == ASN_OCTET_STR && v->val_len > 0) {
            for (i = 0, n = 0; i < v->val_len && n + 3 < size; i++)
                n += snprintf(buf + n, size - n, i ? ":%02X" : "%02X", v->val.string[i]);
            snmp_free_pdu(r);
            return;
        }
        memcpy(name, v->name, v->name_length * sizeof(oid));
        name_len = v->name_length;
        snmp_free_pdu(r);
    }
}

static char *append(char *list, const char *item)
{
    size_t len = list ? strlen(list) : 0;
    char *grown = realloc(list, len + strlen(item) + 2);
    if (len) grown[len++] = ';';
    strcpy(grown + len, item);
    return grown;
}

static char *copy_or_empty(char *s)
{
    return s ? s : strdup("");
}

/* strIPAddress: addresses separated by ';'. Outputs: the answering addresses, their sysObjectIDs
 * and MAC addresses, each a ';'-separated list in the same order. */
int GetMltDiscover(const char *community, const char *addresses, int wait1, int wait2, int tries,
                   char **out_ip, char **out_oid, char **out_mac)
{
    static const oid sys_object_id[] = {1, 3, 6, 1, 2, 1, 1, 2, 0};
    char *list, *ip, *save = NULL, *ips = NULL, *oids = NULL, *macs = NULL;
    int found = 0;
    (void)wait2;

    if (community == NULL || addresses == NULL || out_ip == NULL || out_oid == NULL || out_mac == NULL)
        return RESULT_ERROR;
    init_once();
    list = strdup(addresses);
    for (ip = strtok_r(list, ";, ", &save); ip; ip = strtok_r(NULL, ";, ", &save)) {
        netsnmp_session *ss = open_session(community, ip, wait1, tries);
        netsnmp_pdu *r;
        char oid_buf[512], mac[64];
        if (ss == NULL) continue;
        r = request(ss, SNMP_MSG_GET, sys_object_id, OID_LENGTH(sys_object_id));
        if (r != NULL) {
            oid_text(r->variables, oid_buf, sizeof oid_buf);
            snmp_free_pdu(r);
            mac_address(ss, mac, sizeof mac);
            ips = append(ips, ip);
            oids = append(oids, oid_buf);
            macs = append(macs, mac);
            found++;
        }
        snmp_close(ss);
    }
    free(list);
    *out_ip = copy_or_empty(ips);
    *out_oid = copy_or_empty(oids);
    *out_mac = copy_or_empty(macs);
    return found ? RESULT_OK : RESULT_NONE;
}

/* One value of the device at strIPAddress; strIdentifier is the numeric OID. */
int GetMibValue(const char *community, const char *ip, const char *identifier, int wait, char **value)
{
    oid name[MAX_OID_LEN];
    size_t name_len = MAX_OID_LEN;
    netsnmp_session *ss;
    netsnmp_pdu *r;
    char buf[1024];

    if (community == NULL || ip == NULL || identifier == NULL || value == NULL)
        return RESULT_ERROR;
    init_once();
    if (!read_objid(identifier, name, &name_len))
        return RESULT_ERROR;
    ss = open_session(community, ip, wait, 1);
    if (ss == NULL)
        return RESULT_ERROR;
    r = request(ss, SNMP_MSG_GET, name, name_len);
    snmp_close(ss);
    if (r == NULL)
        return RESULT_NONE;
    value_text(r->variables, buf, sizeof buf);
    snmp_free_pdu(r);
    *value = strdup(buf);
    return RESULT_OK;
}
