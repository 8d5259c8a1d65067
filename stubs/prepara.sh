# Prepares this machine's outside parties; start.sh and tests/run.sh source it from the checkout's
# root, after building stubs/:
# - the printer: CUPS with a default PDF queue (cups-pdf), whose pages land in ~/PDF;
# - the FTP host of Cupom's NF-e upload, mapped to this machine in /etc/hosts;
# - the certificate of the mail stand-in (stubs/Smtp), made once for localhost and trusted by Mono.
lpstat -r 2>/dev/null | grep -q "^scheduler is running" || cupsd
until lpstat -r 2>/dev/null | grep -q "^scheduler is running"; do sleep 0.2; done
lpstat -d 2>/dev/null | grep -q "system default destination:" || {
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_noopt.ppd -o pdftops-renderer-default=pdftocairo 2>/dev/null
  lpadmin -d PDF; }
grep -q " ftp.nfe-servidor.example" /etc/hosts || echo "127.0.0.1 ftp.nfe-servidor.example" >> /etc/hosts
certificado=stubs/Smtp/bin/localhost
[ -f $certificado.pem ] || openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=localhost \
  -addext subjectAltName=DNS:localhost -keyout $certificado.key -out $certificado.pem 2>/dev/null
# Twice: after a change of certificate, cert-sync's first run drops the new one from Mono's BTLS
# store (both have the same subject, so the same file name there); the second run adds it back.
cert-sync --user $certificado.pem >/dev/null
cert-sync --user $certificado.pem >/dev/null
