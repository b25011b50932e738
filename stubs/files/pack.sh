#!/bin/sh
# Packs the stand-ins of the program's files/ folder (text here in stubs/files/) into DEST:
# the tools, helper.app and bootargs.tar.gz, and a blank miniuboot-1.3.img.
set -e
src=$(cd "$(dirname "$0")" && pwd); dest=$1; t=$(mktemp -d)
mkdir -p "$dest" "$t/h" "$t/b/tmp"
for f in flashcp flashutil findfs mkfs.ext3; do install -m 755 "$src/$f" "$dest/$f"; done
install -m 755 "$src/mkfs.ext3" "$dest/mkdosfs"
for d in "$t/h" "$t/b/tmp"; do
  install -m 755 "$src/fw_setenv" "$d/fw_setenv"; install -m 755 "$src/fw_setenv" "$d/fw_printenv"
done
install -m 755 "$src/busybox" "$t/h/busybox"
cp "$src/fw_env.config" "$t/b/tmp/"
tar czf "$dest/helper.app" -C "$t/h" fw_printenv fw_setenv busybox
tar czf "$dest/bootargs.tar.gz" -C "$t/b" tmp/fw_printenv tmp/fw_setenv tmp/fw_env.config
head -c 65536 /dev/zero | tr '\0' '\377' > "$dest/miniuboot-1.3.img"
rm -rf "$t"
