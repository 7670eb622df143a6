#!/bin/sh
# Starts FennoRix under Mono with the stand-ins of stubs/bin in place of the Windows programs it
# starts. The working folder ($FENNORIX_DRIVE, by default /tmp/fennorix-c) stands in for drive C:.
# Under Mono "C:\Quarevo\X.exe" is checked as a file of that literal name and started from
# ./C:/Quarevo/X.exe, and Internet Explorer is started from /Program Files (x86)/... at the root.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
exe="$stubs/../src/bin/Debug/net48/FennoRix.exe"
drive="${FENNORIX_DRIVE:-/tmp/fennorix-c}"
mkdir -p "$drive/C:/Quarevo" "$drive/C:\\Quarevo\\" "/Program Files (x86)/Internet Explorer"
cd "$drive"
# Mono starts "C:\Quarevo\X.exe" only when a file of that literal name has its run bit; UnPack
# overwrites those files and keeps their mode. The Ranger driver installer ships beside the program.
for program in Ranger.exe SetupZiptrc.exe ImageCopy.exe Quarevo_WebCaptureLink_SCO1.exe Quarevo_SupportPortal.exe; do
    cp "$stubs/bin/standin" "C:/Quarevo/$program"
    cp "$stubs/bin/standin" "C:\\Quarevo\\$program"
done
cp "$stubs/bin/standin" "/Program Files (x86)/Internet Explorer/iexplore.exe"
export PATH="$stubs/bin:$PATH"
if [ -n "$DISPLAY" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
