#!/bin/sh
# Stand-in for the meter's USB drive: a small ext2 image, loop-mounted (as root) at a path that
# contains MACOMM, so that DriveInfo.GetDrives() under Mono lists it with that VolumeLabel.
# Prints the mount path. Then run: mono MeterSim.exe <default-file.dft> --usb <that path>
#
#   usb-drive.sh [mount-path] [image-file]     make and mount (again: just prints the path)
#   usb-drive.sh --remove [mount-path]         unmount it
set -e
if [ "$1" = "--remove" ]; then
    mnt="${2:-/mnt/MACOMM}"
    if mountpoint -q "$mnt"; then umount "$mnt"; fi
    exit 0
fi
mnt="${1:-/mnt/MACOMM}"
img="${2:-${TMPDIR:-/tmp}/macomm-drive.img}"
case "$mnt" in
    *MACOMM*) ;;
    *) echo "usb-drive.sh: the mount path must contain MACOMM" >&2; exit 2 ;;
esac
if ! mountpoint -q "$mnt"; then
    mkdir -p "$mnt"
    rm -f "$img"
    dd if=/dev/zero of="$img" bs=1024 count=2048 2>/dev/null
    mkfs.ext2 -q -F "$img"
    mount -o loop "$img" "$mnt"
    chmod 0777 "$mnt"
fi
echo "$mnt"
