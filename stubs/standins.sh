# Starts the stand-ins the program talks to, unless they already run, and exports what points the
# program at them: an X display (Xvfb, where DISPLAY is unset), the camera's FTP server, the
# connection check's HTTP responder, Mono's local event log and the fonts. Source it from bash.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export FTP_ROOT=${FTP_ROOT:-/tmp/ycam-ftp} EVENTLOG_DIR=${EVENTLOG_DIR:-/tmp/ycam-eventlog}
export MONO_IOMAP=all MONO_EVENTLOG_TYPE=local:$EVENTLOG_DIR FONTCONFIG_FILE=$stubs/fonts.conf
port=${HTTP_PORT:-8321}
export http_proxy=http://127.0.0.1:$port
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  # A lock and socket left by an Xvfb that is gone (the lock names no Xvfb process) are no display.
  pid=$(cat /tmp/.X99-lock 2>/dev/null || true)
  [ "$(cat "/proc/${pid// /}/comm" 2>/dev/null)" = Xvfb ] ||
    { rm -f /tmp/.X99-lock /tmp/.X11-unix/X99; Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & }
fi
up 21 || { /usr/bin/python3 "$stubs/ftpserver.py" "$FTP_ROOT" >/dev/null 2>&1 & }
up "$port" || { /usr/bin/python3 "$stubs/httpok.py" "$port" >/dev/null 2>&1 & }
for _ in $(seq 150); do up 21 && up "$port" && [ -e /tmp/.X11-unix/X${DISPLAY#:} ] && break; sleep 0.2; done
