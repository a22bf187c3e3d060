#!/usr/bin/env bash
# The lab servers that the 008 lab communication tests talk to, on this machine only: vsftpd (FTP) on
# 127.0.0.1:21021 and OpenSSH's internal SFTP on 127.0.0.1:21022, both for the local user "labo"
# (password "labo-test") whose files are under /srv/labo. Idempotent: a server already listening is
# left as it is. Run as root.
set -euo pipefail

FTP_PORT=21021
SFTP_PORT=21022
LAB_USER=labo
LAB_ROOT=/srv/labo
STATE=/var/lib/labservers

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

if ! command -v vsftpd >/dev/null || ! command -v sshd >/dev/null; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get install -y vsftpd openssh-server >/dev/null 2>&1 || { apt-get update >/dev/null; apt-get install -y vsftpd openssh-server >/dev/null; }
fi

# The user and its folders: the SFTP chroot must belong to root, the folders in it to the user.
id "$LAB_USER" >/dev/null 2>&1 || useradd -M -d "$LAB_ROOT" -s /bin/bash "$LAB_USER"
echo "$LAB_USER:labo-test" | chpasswd
mkdir -p "$LAB_ROOT/Aanbod" "$LAB_ROOT/Opdrachten" "$STATE" /run/sshd /var/run/vsftpd/empty
chown root:root "$LAB_ROOT"; chmod 755 "$LAB_ROOT"
chown "$LAB_USER:$LAB_USER" "$LAB_ROOT/Aanbod" "$LAB_ROOT/Opdrachten"

if ! listening $FTP_PORT; then
  cat > "$STATE/vsftpd.conf" <<EOF
listen=YES
listen_address=127.0.0.1
listen_port=$FTP_PORT
background=YES
anonymous_enable=NO
local_enable=YES
write_enable=YES
local_umask=022
chroot_local_user=YES
allow_writeable_chroot=YES
local_root=$LAB_ROOT
pasv_enable=YES
pasv_address=127.0.0.1
pasv_min_port=21030
pasv_max_port=21099
seccomp_sandbox=NO
secure_chroot_dir=/var/run/vsftpd/empty
pam_service_name=vsftpd
use_localtime=NO
EOF
  vsftpd "$STATE/vsftpd.conf"
fi

if ! listening $SFTP_PORT; then
  [ -f "$STATE/ssh_host_ed25519_key" ] || ssh-keygen -q -t ed25519 -N "" -f "$STATE/ssh_host_ed25519_key"
  cat > "$STATE/sshd_config" <<EOF
ListenAddress 127.0.0.1
Port $SFTP_PORT
HostKey $STATE/ssh_host_ed25519_key
PidFile $STATE/sshd.pid
PasswordAuthentication yes
KbdInteractiveAuthentication no
UsePAM yes
PermitRootLogin no
AllowUsers $LAB_USER
Subsystem sftp internal-sftp
ChrootDirectory $LAB_ROOT
ForceCommand internal-sftp
EOF
  /usr/sbin/sshd -f "$STATE/sshd_config"
fi

for i in $(seq 1 50); do listening $FTP_PORT && listening $SFTP_PORT && break; sleep 0.1; done
listening $FTP_PORT && listening $SFTP_PORT
