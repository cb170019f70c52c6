#!/usr/bin/env bash
# Starts or stops the mail servers that the mailer's tests and tries send through, both on 127.0.0.1:
# the SMTP stand-in (SmtpStub, port 2525, AUTH user smtpuser / smtppass) storing each message as an
# .eml file in DIR/mail, and Debian's dovecot POP3 server (port 110, user popuser / poppass) logging
# to DIR/dovecot/dovecot.log. DIR is $MAIL_STUB_DIR, /tmp/seltario-mail unless set.
#   stubs/mailservers.sh start | stop
set -eu
here=$(cd "$(dirname "$0")" && pwd)
dir=${MAIL_STUB_DIR:-/tmp/seltario-mail}
case "${1:-}" in
start)
  "$0" stop
  mkdir -p "$dir/mail" "$dir/dovecot/run" "$dir/dovecot/state" "$dir/dovecot/home"
  chown -R dovecot:dovecot "$dir/dovecot/home"
  sed "s|@DIR@|$dir|g" "$here/dovecot.conf" > "$dir/dovecot/dovecot.conf"
  echo "popuser:{PLAIN}poppass" > "$dir/dovecot/users"
  dovecot -c "$dir/dovecot/dovecot.conf"
  dotnet build -v q -o "$dir/smtpstub" "$here/SmtpStub" >/dev/null
  nohup dotnet "$dir/smtpstub/SmtpStub.dll" 2525 "$dir/mail" smtpuser smtppass > "$dir/smtp.log" 2>&1 &
  echo $! > "$dir/smtp.pid"
  for _ in $(seq 50); do grep -q "listening" "$dir/smtp.log" 2>/dev/null && exit 0; sleep 0.2; done
  echo "SmtpStub did not start" >&2; exit 1 ;;
stop)
  [ -f "$dir/smtp.pid" ] && kill "$(cat "$dir/smtp.pid")" 2>/dev/null || true
  rm -f "$dir/smtp.pid"
  # dovecot's own "stop" waits for the master to vanish, and here no one reaps it: wait for its pid file.
  [ -f "$dir/dovecot/run/master.pid" ] && kill "$(cat "$dir/dovecot/run/master.pid")" 2>/dev/null || true
  for _ in $(seq 50); do [ -f "$dir/dovecot/run/master.pid" ] || break; sleep 0.2; done ;;
*)
  echo "usage: $0 start|stop" >&2; exit 2 ;;
esac
