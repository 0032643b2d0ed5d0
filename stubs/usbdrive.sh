#!/usr/bin/env bash
# Stand-in for a plugged flash drive (needs root and mount): the folder DIR bind-mounted at
# /media/usb\ , a mount point whose name ends in a backslash as E:\ does, so that under
# MONO_IOMAP=all the scans' Name & "Autorun.inf" and Name & "\Autorun.inf" both reach DIR.
#   stubs/usbdrive.sh make DIR    plug DIR in
#   stubs/usbdrive.sh remove      unplug it
set -e
case "$1" in
  make) mkdir -p '/media/usb\' "$2"; mount --bind "$2" '/media/usb\'; ln -sfn 'usb\' /media/usb ;;
  remove) umount '/media/usb\'; rm -f /media/usb; rmdir '/media/usb\' ;;
  *) echo "usage: $0 make DIR | remove" >&2; exit 2 ;;
esac
