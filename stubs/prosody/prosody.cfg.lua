-- Configuration of Debian's prosody as the XMPP server of the stand-ins: loopback only, no TLS,
-- PLAIN login allowed, no server-to-server links. Outlets live on "localhost", the center
-- (servicedesk@xmpp.jp) on "xmpp.jp".
run_as_root = true
pidfile = "/tmp/lannemex-hosts/prosody/prosody.pid"
data_path = "/tmp/lannemex-hosts/prosody"
certificates = "/tmp/lannemex-hosts/prosody"
log = { info = "/tmp/lannemex-hosts/prosody/prosody.log" }
interfaces = { "127.0.0.1" }
c2s_ports = { 5222 }
modules_enabled = { "roster", "saslauth", "disco", "ping", "posix" }
modules_disabled = { "s2s", "tls", "offline", "c2s_csi" }
c2s_require_encryption = false
allow_unencrypted_plain_auth = true
authentication = "internal_plain"

VirtualHost "localhost"
VirtualHost "xmpp.jp"
