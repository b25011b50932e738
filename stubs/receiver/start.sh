#!/bin/bash
# Starts the receiver stand-in (a device: not rebuilt, a plain stand-in that lets the program
# run). It builds the receiver's root folder ROOT (which must not exist yet) from root/ here and
# Debian's busybox-static, then runs busybox telnetd on ADDRESS:23, chrooted in new mount and pid
# namespaces so that nothing the program sends reaches this machine, and the FTP stand-in on
# ADDRESS:21 serving ROOT. Prints "ready" once both listen; runs until SIGTERM, then ends both.
# Usage: start.sh ROOT [ADDRESS]   (ADDRESS defaults to 127.0.0.2)
set -e
here=$(cd "$(dirname "$0")" && pwd)
root=$1; addr=${2:-127.0.0.2}
mkdir "$root"; root=$(cd "$root" && pwd)
cp -a "$here/root/." "$root/"
mkdir -p "$root"/{tmp,root,standin,hdd,swap,dev/pts,var/bin,var/lib/modules,var/tuxbox/themes,usr/local/bin,usr/bin}
touch "$root/standin/mounts" "$root/standin/labels" "$root/dev/vfd" "$root/var/etc/miscsettings.conf"
cp /bin/busybox "$root/bin/busybox"
for a in $(/bin/busybox --list); do [ -e "$root/bin/$a" ] || ln -s busybox "$root/bin/$a"; done
for i in 0 1 2 3 5 6; do
  truncate -s $((0x$(awk -v d="mtd$i:" '$1==d {print $2}' "$root/proc/mtd"))) "$root/dev/mtd$i"
done
# The environment block answers under mtd4 too (bootargs.tar.gz's fw_env.config names mtd4).
ln -s mtd7 "$root/dev/mtd4"
truncate -s 4G "$root/dev/sda"
printf '%s\n' o n p 1 '' '' w | /bin/busybox fdisk "$root/dev/sda" > /dev/null 2>&1 || true
touch "$root/dev/sda1"
# A stand-in that is still ending on this address is waited for, so "ready" below is this one's.
while ss -ltn | grep -qE " $addr:(21|23) "; do sleep 0.1; done
unshare --mount --pid --fork --kill-child /bin/sh -c '
  mount -t devpts -o newinstance,ptmxmode=0666 devpts "$1/dev/pts"
  ln -sf pts/ptmx "$1/dev/ptmx"
  for d in null zero urandom; do : > "$1/dev/$d"; mount --bind /dev/$d "$1/dev/$d"; done
  exec chroot "$1" /bin/busybox telnetd -F -b "$2:23" -l /bin/login-shell' sh "$root" "$addr" &
tpid=$!
mono "$here/../ftp/bin/ftp.exe" "$root" "$addr" &
fpid=$!
# The telnetd goes with its namespace; this ends once both ports are free again.
trap 'exec 2> /dev/null; kill -KILL $tpid $fpid; wait
      while ss -ltn | grep -qE " $addr:(21|23) "; do sleep 0.1; done; exit 0' TERM INT
until ss -ltn | grep -q " $addr:21 " && ss -ltn | grep -q " $addr:23 "; do sleep 0.1; done
echo ready
wait
