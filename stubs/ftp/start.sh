#!/bin/bash
# Stands in for the FTP server the day close uploads its backup to (frmDayClose "BACKUP?"): Debian's
# pyftpdlib (package python3-pyftpdlib) on 127.0.0.1:21 (the program builds "ftp://ftp.<domain>/<folder>/"
# and cannot name a port), with one fixed test login and a fresh folder /tmp/ftp-stub/root holding the
# backup folder "station1". The program builds the host from its settings (AnEmail = user@domain,
# OneFolder, UserPwd): with AnEmail = backup@brabelio.test the host is ftp.brabelio.test, which an
# /etc/hosts line set up here resolves to 127.0.0.1.
#   login: backup@brabelio.test / backup     folder: station1     (shop settings: AnEmail, UserPwd, OneFolder)
# Running it again stops what an earlier run left and starts afresh. Run it with bash or source it;
# either way its status is 0 once the server answers.
start_ftp_stub() {
  local FTP_BASE=/tmp/ftp-stub
  local FTP_PORT=21
  local FTP_HOST=ftp.brabelio.test
  local FTP_USER=backup@brabelio.test
  local FTP_PASSWORD=backup

  if [ -f "$FTP_BASE/ftp.pid" ]; then
    kill "$(cat "$FTP_BASE/ftp.pid")" 2>/dev/null
    for i in $(seq 1 50); do
      (exec 3<>/dev/tcp/127.0.0.1/$FTP_PORT) 2>/dev/null || break
      sleep 0.1
    done
  fi
  rm -rf "$FTP_BASE"
  mkdir -p "$FTP_BASE/root/station1"

  # the name the program's settings lead to
  grep -q "[[:space:]]$FTP_HOST\$" /etc/hosts || echo "127.0.0.1 $FTP_HOST" >> /etc/hosts

  nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p $FTP_PORT -w -d "$FTP_BASE/root" \
    -u "$FTP_USER" -P "$FTP_PASSWORD" > "$FTP_BASE/ftp.log" 2>&1 < /dev/null &
  echo $! > "$FTP_BASE/ftp.pid"
  for i in $(seq 1 100); do
    if (exec 3<>/dev/tcp/127.0.0.1/$FTP_PORT) 2>/dev/null; then
      echo "stubs: FTP server on ftp://$FTP_HOST/ ($FTP_USER / $FTP_PASSWORD, files in $FTP_BASE/root)"
      return 0
    fi
    sleep 0.1
  done
  echo "stubs/ftp: the FTP server did not answer" >&2
  tail -20 "$FTP_BASE/ftp.log" >&2
  return 1
}
start_ftp_stub
