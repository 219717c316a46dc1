#!/bin/bash
# Starts the mail server for running and testing PririNor: OpenSMTPD on 127.0.0.1:25 and
# Dovecot (POP3 on 127.0.0.1:110), with the boxes secretary@localhost and boss@localhost
# (passwords in users). Running it again restarts both; the boxes are kept.
set -e
here=$(cd "$(dirname "$0")" && pwd)
data=/var/lib/pririnor-mail

pkill -x smtpd || true
pkill -x dovecot || true
while pgrep -x 'smtpd|dovecot' > /dev/null; do sleep 0.2; done

mkdir -p $data
cp "$here/users" $data/users
# OpenSMTPD takes only system users as recipients unless this table maps them.
grep -v '^#' "$here/users" | cut -d: -f1 | sed 's/$/ mail/' > $data/vusers
chown mail:mail $data

dovecot -c "$here/dovecot.conf"
smtpd -f "$here/smtpd.conf"

# The mail service gives the program its account: written where the registry has none yet.
reg=~/.mono/registry/CurrentUser/software/"vb and vba program settings"/quateto
if ! grep -qs '"User_ACCOUNT"' "$reg/values.xml"; then
    mkdir -p "$reg"
    [ -f "$reg/values.xml" ] || echo '<values>' > "$reg/values.xml"
    sed -i '/<\/values>/d' "$reg/values.xml"
    cat >> "$reg/values.xml" <<'XML'
<value name="User_ACCOUNT" type="string">secretary@localhost</value>
<value name="User_PASSWORD" type="string">secretary</value>
</values>
XML
fi

for port in 25 110; do
    until (exec 3<>/dev/tcp/127.0.0.1/$port) 2> /dev/null; do sleep 0.2; done
done
