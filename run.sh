#!/usr/bin/env bash
# Opens the main window (or, with -t, runs the scheduled threshold check) against the stand-ins in
# stubs/, started here unless they already run. The first start points the empty settings of the built
# settings file at the sample FTP server; later starts keep what the Config tab saved.
set -e
cd "$(dirname "$0")"
exe=src/bin/Debug/net48/ycamimagemanager.exe
[ -f $exe ] || dotnet build src
. stubs/standins.sh
grep -q 'c:\\temp\\zalrarex' $exe.config && sed -i -e 's|"FTPHost" value=""|"FTPHost" value="127.0.0.1"|' -e 's|"FTPUser" value=""|"FTPUser" value="camera"|' \
  -e 's|"FTPPwd" value=""|"FTPPwd" value="camera"|' -e 's|"FTPRemotePath" value=""|"FTPRemotePath" value="/images"|' \
  -e 's|"TempImageLocation" value="c:\\temp\\zalrarex"|"TempImageLocation" value="/tmp/zalrarex"|' $exe.config
exec mono $exe "$@"
