#!/bin/sh
# Print-queue stub: these machines have no printer. Starts Debian's CUPS (packages cups and
# printer-driver-cups-pdf, run as root) with a default queue "PDF" that writes each job as a PDF
# to ~/PDF of the user who printed (/root/PDF for root). Its A4 is 595.5 x 842 pt, so Mono reads
# 827 x 1169 hundredths of an inch and takes it as PaperKind.A4 (cups-pdf's own 595 pt gives 826,
# a Custom size, and the preview then answers 指定の用紙サイズが設定できませんでした。).
set -e
up() { LC_ALL=C lpstat -r 2>/dev/null | grep -q "is running"; }
up || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do up && break; sleep 1; done
ppd=$(mktemp --suffix=.ppd)
sed 's/^\*PaperDimension A4\/A4: "595 842"/*PaperDimension A4\/A4: "595.5 842"/' \
  /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd > "$ppd"
lpadmin -p PDF -E -v cups-pdf:/ -P "$ppd"
lpadmin -d PDF
rm -f "$ppd"
