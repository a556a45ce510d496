#!/usr/bin/python3
# Stand-in for the camera's FTP server: Debian's pyftpdlib on 127.0.0.1 port 21 (the program sets no
# port), user "camera", password "camera", home FOLDER. An empty or missing FOLDER/images is first
# filled with sample camera images, three a day over the last four days, each named and dated
# yyyy-MM-dd_HHmmss.jpg by its modification time.
# Usage: /usr/bin/python3 ftpserver.py FOLDER
import datetime, os, subprocess, sys
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer

home = sys.argv[1]
images = os.path.join(home, "images")
os.makedirs(images, exist_ok=True)
if not os.listdir(images):
    now = datetime.datetime.now().replace(microsecond=0)
    midnight = now.replace(hour=0, minute=0, second=0)
    times = [midnight - datetime.timedelta(days=d) + datetime.timedelta(hours=h) for d in (3, 2, 1) for h in (8, 12, 16)]
    times += [max(now - datetime.timedelta(minutes=m), midnight) for m in (3, 2, 1)]
    for t in times:
        path = os.path.join(images, t.strftime("%Y-%m-%d_%H%M%S.jpg"))
        subprocess.run(["convert", "-size", "640x480", "plasma:", path], check=True)
        os.utime(path, (t.timestamp(), t.timestamp()))

authorizer = DummyAuthorizer()
authorizer.add_user("camera", "camera", home, perm="elradfmw")
handler = FTPHandler
handler.authorizer = authorizer
handler.use_gmt_times = False
# Without MLSD and MLST clients list with LIST, which pyftpdlib sorts by name, as the program expects.
handler.proto_cmds = {k: v for k, v in handler.proto_cmds.items() if k not in ("MLSD", "MLST")}
FTPServer(("127.0.0.1", 21), handler).serve_forever()
