#!/usr/bin/env bash
# Builds the operation guides from their HTML sources: the compiled HTML Help files with chmcmd
# (Debian's fp-utils) and the PDFs with wkhtmltopdf. The built files are committed beside this.
# The help viewer takes the pages for Latin-1, so the help files are compiled from copies whose
# non-ASCII characters are written as character references.
set -eu
cd "$(dirname "$0")"
work=$(mktemp -d)
for language in E J; do
    name="SD010-ZALSALIO_Operation_$language"
    python3 -c 'import sys; print(open(sys.argv[1], encoding="utf-8").read().encode("ascii", "xmlcharrefreplace").decode(), end="")' "$name.html" > "$work/$name.html"
    cp "$name.hhp" "$work/"
    (cd "$work" && chmcmd "$name.hhp" >/dev/null)
    mv "$work/$name.chm" .
    wkhtmltopdf --quiet "$name.html" "$name.pdf"
done
rm -r "$work"
