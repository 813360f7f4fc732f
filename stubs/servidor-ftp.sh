#!/usr/bin/env bash
# Stand-in for the company's download server: a real FTP server (Debian's python3-pyftpdlib) on
# 127.0.0.1:21 with the user and password that the installer sends, serving
# AlvaTo/DownloadsSoftwares/CalmeDex/CalmeDex.zip, made from the sample package in stubs/CalmeDex.
# The name ftp.downloads.example is pointed at this machine by a hosts entry. Needs root.
set -e
aqui=$(cd "$(dirname "$0")" && pwd)
pasta=$(mktemp -d)
mkdir -p "$pasta/AlvaTo/DownloadsSoftwares/CalmeDex"
(cd "$aqui" && /usr/bin/python3 -m zipfile -c "$pasta/AlvaTo/DownloadsSoftwares/CalmeDex/CalmeDex.zip" CalmeDex)
grep -q 'ftp\.downloads\.example' /etc/hosts || echo '127.0.0.1 ftp.downloads.example' >> /etc/hosts
nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -u '<FTP_USER>' -P '<FTP_PASSWORD>' -d "$pasta" > "$pasta.log" 2>&1 &
for i in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && exit 0
  sleep 0.2
done
cat "$pasta.log"
exit 1
