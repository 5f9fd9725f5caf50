#!/usr/bin/env python3
"""Stand-in for the company's SMTP server (stubs/SmtpSink): a local SMTP sink on 127.0.0.1 that accepts every message
and keeps it, so a sent message and its attachments can be read back. Nothing is relayed anywhere.

Usage: smtp_sink.py [--port 2525] [--dir ./smtp-sink]
Each message becomes a folder <dir>/<n>/ (n = 1, 2, ... in arrival order) holding:
  mensagem.eml  the message as received       de.txt / para.txt  envelope sender / recipients (one a line)
  assunto.txt   the decoded subject           corpo.txt          the decoded text body
  anexos/       every attachment, decoded, under its own file name
Python 3.11's smtpd module (deprecated, still shipped) does the protocol."""
import argparse, email, email.policy, os, warnings

warnings.filterwarnings("ignore", category=DeprecationWarning)
import asyncore, smtpd  # noqa: E402


class Sink(smtpd.SMTPServer):
    def __init__(self, endereco, pasta):
        super().__init__(endereco, None, decode_data=False)
        self.pasta = pasta

    def process_message(self, peer, mailfrom, rcpttos, data, **kwargs):
        os.makedirs(self.pasta, exist_ok=True)
        n = 1 + max([int(d) for d in os.listdir(self.pasta) if d.isdigit()], default=0)
        destino = os.path.join(self.pasta, str(n))
        os.makedirs(os.path.join(destino, "anexos"))
        msg = email.message_from_bytes(data, policy=email.policy.default)
        corpo = msg.get_body(preferencelist=("plain", "html"))
        arquivos = {
            "mensagem.eml": data.decode("utf-8", "replace"),
            "de.txt": mailfrom,
            "para.txt": "\n".join(rcpttos),
            "assunto.txt": str(msg["subject"] or ""),
            "corpo.txt": corpo.get_content() if corpo is not None else "",
        }
        for nome, texto in arquivos.items():
            with open(os.path.join(destino, nome), "w", encoding="utf-8") as f:
                f.write(texto)
        for parte in msg.iter_attachments():
            nome = os.path.basename(parte.get_filename() or "anexo.bin")
            with open(os.path.join(destino, "anexos", nome), "wb") as f:
                f.write(parte.get_payload(decode=True) or b"")
        return None


if __name__ == "__main__":
    a = argparse.ArgumentParser()
    a.add_argument("--port", type=int, default=2525)
    a.add_argument("--dir", default="smtp-sink")
    args = a.parse_args()
    Sink(("127.0.0.1", args.port), os.path.abspath(args.dir))
    print("SMTP sink em 127.0.0.1:%d, mensagens em %s" % (args.port, os.path.abspath(args.dir)), flush=True)
    asyncore.loop()
