# Stand-ins for the Windows machine that ZenvaVex expects, sourced by start.sh and tests/run.sh
# (as root: it writes /etc/hosts and serves FTP on port 21).
# - Drive C: the work folder $ZV_WORK holds "C:\" and "C:", links to the folder that stands for
#   drive C ($ZV_DRIVE_C, the user's home by default); the program runs from there. "C:" serves
#   the paths that MONO_IOMAP maps ("C:\x" becomes "C:/x"); drive-c.c, built here and
#   preloaded, sends the paths that Mono's FileInfo asks for literally there too.
# - File associations: a Mono registry (MONO_REGISTRY_PATH), copied from stubs/registry with
#   this folder's path filled in; .txt opens with stubs/open-file.sh.
# - Update server: Debian's pyftpdlib serves stubs/ftp as updateuser on port 21, and
#   updates.example points at 127.0.0.1. It stops when the sourcing script ends.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export ZV_WORK=${ZV_WORK:-${TMPDIR:-/tmp}/zenvavex}
mkdir -p "$ZV_WORK"
drive_c=${ZV_DRIVE_C:-$HOME}
ln -sfn "$drive_c" "$ZV_WORK/C:\\"
ln -sfn "$drive_c" "$ZV_WORK/C:"
gcc -shared -fPIC -o "$ZV_WORK/drive-c.so" "$stubs/drive-c.c" -ldl
export LD_PRELOAD="$ZV_WORK/drive-c.so"
rm -rf "$ZV_WORK/registry"
cp -r "$stubs/registry" "$ZV_WORK/registry"
sed -i "s|@STUBS@|$stubs|" "$ZV_WORK/registry/ClassesRoot/txtfile/shell/open/command/values.xml"
# MONO_IOMAP lets the program's backslash paths work; Mono's managed folder watcher follows
# them too (its inotify watcher does not).
export MONO_IOMAP=all MONO_MANAGED_WATCHER=1 MONO_REGISTRY_PATH="$ZV_WORK/registry"

grep -q ' updates.example$' /etc/hosts || echo '127.0.0.1 updates.example' >> /etc/hosts
/usr/bin/python3 -m pyftpdlib -p 21 -u updateuser -P '<FTP_PASSWORD>' -d "$stubs/ftp" > "$ZV_WORK/ftp.log" 2>&1 &
zv_ftp=$!
trap 'kill $zv_ftp 2> /dev/null' EXIT
for _ in $(seq 50); do (exec 3<> /dev/tcp/127.0.0.1/21) 2> /dev/null && break; sleep 0.1; done
