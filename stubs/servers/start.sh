#!/usr/bin/env bash
# Starts the local servers the distribution jobs talk to, on loopback; a server already answering is left as
# it is, so running this again is harmless. The servers are machine-wide (fixed ports), so what they receive
# lands in one machine-wide folder, $SERVERS_DIR (default /var/tmp/reportmanager-servers):
#   SMTP sink  127.0.0.1:2525  messages as .eml files in   $SERVERS_DIR/mail
#   FTP        127.0.0.1:2121  user rmtest / rmtest-pass,   $SERVERS_DIR/ftp
#   FTPS       127.0.0.1:2122  (explicit TLS) same user,    $SERVERS_DIR/ftp
#   SFTP       127.0.0.1:2222  system user rmtest / rmtest-pass (OpenSSH), $SERVERS_DIR/sftp
#   printer    CUPS (its usual socket / localhost:631), queue PDF (cups-pdf, the default printer),
#              PDFs in $SERVERS_DIR/printer
# The SMTP sink also takes AUTH from rmtest / rmtest-pass and refuses other credentials.
# Logs, certificate and SSH host keys are in $SERVERS_DIR/run. Needs root and the Debian packages listed in .ci/test.
set -euo pipefail
HERE=$(cd "$(dirname "$0")" && pwd)
export SERVERS_DIR=${SERVERS_DIR:-/var/tmp/reportmanager-servers}
USER_NAME=rmtest
USER_PASS=rmtest-pass
RUN=$SERVERS_DIR/run
PY=/usr/bin/python3
mkdir -p "$SERVERS_DIR"/{mail,ftp,sftp,printer} "$RUN"
chmod 755 "$SERVERS_DIR"

answers() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
wait_for() {
  for _ in $(seq 1 50); do answers "$1" && return 0; sleep 0.2; done
  echo "server on port $1 did not start; see $RUN/$2.log" >&2; return 1
}
background() { # name, command...
  local name=$1; shift
  setsid nohup "$@" >"$RUN/$name.log" 2>&1 </dev/null &
  echo $! >"$RUN/$name.pid"
}

# Self-signed certificate for FTPS.
if [ ! -s "$RUN/cert.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 \
    -keyout "$RUN/key.pem" -out "$RUN/cert.pem" 2>/dev/null
fi

if ! answers 2525; then
  background smtp "$PY" "$HERE/smtp_sink.py" "$SERVERS_DIR/mail" 2525 "$USER_NAME" "$USER_PASS"
  wait_for 2525 smtp
fi

if ! answers 2121 || ! answers 2122; then
  background ftp "$PY" "$HERE/ftp_server.py" "$SERVERS_DIR/ftp" 2121 2122 "$USER_NAME" "$USER_PASS" "$RUN/cert.pem" "$RUN/key.pem"
  wait_for 2121 ftp && wait_for 2122 ftp
fi

# SFTP: a system user whose home is the SFTP folder, and an sshd of our own that offers only SFTP.
if ! id "$USER_NAME" >/dev/null 2>&1; then
  useradd -M -d "$SERVERS_DIR/sftp" -s /usr/sbin/nologin "$USER_NAME"
fi
usermod -d "$SERVERS_DIR/sftp" "$USER_NAME" >/dev/null 2>&1 || true
echo "$USER_NAME:$USER_PASS" | chpasswd
chown "$USER_NAME" "$SERVERS_DIR/sftp"
if ! answers 2222; then
  for type in ed25519 rsa; do
    [ -s "$RUN/ssh_host_${type}_key" ] || ssh-keygen -q -t $type -N "" -f "$RUN/ssh_host_${type}_key"
  done
  cat >"$RUN/sshd_config" <<CONF
Port 2222
ListenAddress 127.0.0.1
HostKey $RUN/ssh_host_ed25519_key
HostKey $RUN/ssh_host_rsa_key
PidFile $RUN/sshd.pid
UsePAM no
PasswordAuthentication yes
KbdInteractiveAuthentication no
PermitRootLogin no
AllowUsers $USER_NAME
Subsystem sftp internal-sftp
ForceCommand internal-sftp
CONF
  mkdir -p /run/sshd
  /usr/sbin/sshd -f "$RUN/sshd_config" -E "$RUN/sshd.log"
  wait_for 2222 sshd
fi

# Printer: CUPS with a cups-pdf queue named PDF that writes into $SERVERS_DIR/printer.
sed -i -E "s|^#?Out .*|Out $SERVERS_DIR/printer|; s|^#?AnonDirName .*|AnonDirName $SERVERS_DIR/printer|" /etc/cups/cups-pdf.conf
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  mkdir -p /run/cups
  /usr/sbin/cupsd
  for _ in $(seq 1 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
fi
lpadmin -d PDF
echo "servers up: smtp 2525, ftp 2121, ftps 2122, sftp 2222, printer PDF; folders in $SERVERS_DIR"
