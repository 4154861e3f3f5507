"""Stand-in for the mail servers that SYREBEX's mail settings name (SMTP for sending, POP3 for
POP-before-SMTP and the receive check), on this machine only:
  - SMTP on 127.0.0.1:2525: aiosmtpd's Mailbox handler, one file per message in MAILDIR/new;
  - POP3 on 127.0.0.1:2110: USER, PASS, STAT (count and size of the messages in MAILDIR), QUIT;
    every user and password is accepted.
Usage: python3 mail.py MAILDIR
"""
import asyncio
import mailbox
import sys

from aiosmtpd.controller import Controller
from aiosmtpd.handlers import Mailbox

SMTP_PORT = 2525
POP3_PORT = 2110


async def pop3(reader, writer):
    box = mailbox.Maildir(sys.argv[1])
    writer.write(b"+OK POP3 ready\r\n")
    while True:
        line = await reader.readline()
        if not line:
            break
        cmd = line.split(b" ", 1)[0].strip().upper()
        if cmd in (b"USER", b"PASS"):
            writer.write(b"+OK\r\n")
        elif cmd == b"STAT":
            size = sum(len(m.as_bytes()) for m in box)
            writer.write(b"+OK %d %d\r\n" % (len(box), size))
        elif cmd == b"QUIT":
            writer.write(b"+OK bye\r\n")
            await writer.drain()
            break
        else:
            writer.write(b"-ERR unknown command\r\n")
        await writer.drain()
    writer.close()


async def main():
    smtp = Controller(Mailbox(sys.argv[1]), hostname="127.0.0.1", port=SMTP_PORT)
    smtp.start()
    server = await asyncio.start_server(pop3, "127.0.0.1", POP3_PORT)
    async with server:
        await server.serve_forever()


if __name__ == "__main__":
    asyncio.run(main())
