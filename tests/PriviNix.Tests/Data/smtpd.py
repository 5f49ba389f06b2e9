# Local SMTP server for the mail tests (aiosmtpd from Debian): AUTH PLAIN/LOGIN over plain text for user/secret; writes each message to the out dir.
import sys, time, os
from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult
port = int(sys.argv[1]); outdir = sys.argv[2]
class H:
    async def handle_DATA(self, server, session, envelope):
        n = len(os.listdir(outdir))
        with open(os.path.join(outdir, f"mail{n}.eml"), "wb") as f:
            f.write(envelope.content)
        with open(os.path.join(outdir, f"mail{n}.env"), "w") as f:
            f.write(f"from={envelope.mail_from}\nto={envelope.rcpt_tos}\nauth={session.authenticated}\n")
        return "250 OK stored"
def auth(server, session, envelope, mechanism, data):
    ok = data.login == b"user" and data.password == b"secret"
    return AuthResult(success=ok, handled=False) # not handled: aiosmtpd replies 235, or 535 to a wrong login
c = Controller(H(), hostname="127.0.0.1", port=port, authenticator=auth, auth_require_tls=False)
c.start()
print("ready", flush=True)
try:
    while True: time.sleep(1)
finally:
    c.stop()
