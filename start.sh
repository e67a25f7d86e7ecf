#!/usr/bin/env bash
# Starts LabelPrint under Mono with what it needs here: the ja_JP.SJIS locale (Shift_JIS text as on
# Japanese Windows), MONO_IOMAP=all for the code's backslash paths, the data folder holding the
# shipped lists (lists already there are kept), and CUPS with the cups-pdf printer, which stands in
# for a real printer and writes each job as a PDF into ~/PDF.
set -e
cd "$(dirname "$0")"
dotnet build src -c Release -nologo -v q
locale -a | grep -qx ja_JP.sjis || localedef -f SHIFT_JIS -i ja_JP ja_JP.SJIS 2>/dev/null || true
data="${XDG_CONFIG_HOME:-$HOME/.config}/Ixvelio/data"
mkdir -p "$data"
cp -n src/data/*.txt "$data/"
lpstat -r 2>/dev/null | grep -qx "scheduler is running" || cupsd
until lpstat -r 2>/dev/null | grep -qx "scheduler is running"; do sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null && lpadmin -d PDF; }
LANG=ja_JP.SJIS MONO_IOMAP=all exec mono src/bin/Release/net48/LabelPrint.exe
