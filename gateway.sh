#!/bin/bash
# The SSH gateway for tests and tries: Debian's OpenSSH server on 127.0.0.1 port 22 (the port plink uses),
# with password login, TCP forwarding and only an Ed25519 host key, and a user tmtest whose password is
# 'tmtest pw' (with a space).
# Usage: bash gateway.sh start | stop   (as root)
set -e
dir=/tmp/tm-gateway
stop() { [ -f $dir/sshd.pid ] && kill "$(cat $dir/sshd.pid)" 2>/dev/null && sleep 0.5 || true; }
case "$1" in
  start)
    stop
    mkdir -p $dir /run/sshd
    id tmtest >/dev/null 2>&1 || useradd -m -s /bin/sh tmtest
    echo 'tmtest:tmtest pw' | chpasswd
    [ -f $dir/host_ed25519_key ] || ssh-keygen -q -t ed25519 -N '' -f $dir/host_ed25519_key
    cat > $dir/sshd_config <<CONF
ListenAddress 127.0.0.1
Port 22
HostKey $dir/host_ed25519_key
PasswordAuthentication yes
KbdInteractiveAuthentication no
AllowTcpForwarding yes
PidFile $dir/sshd.pid
CONF
    # plink then meets the gateway's key as new, and the program answers its question with "y"
    sed -i '/@22:127\.0\.0\.1 /d' ~/.putty/sshhostkeys 2>/dev/null || true
    /usr/sbin/sshd -f $dir/sshd_config ;;
  stop)
    stop ;;
  *)
    echo "usage: bash gateway.sh start|stop" >&2; exit 2 ;;
esac
