#!/bin/sh
# Builds the page's string resource: the text of NSMedRefundReq.aspx.res.txt, less its "####" range
# lines, as the Win32 resource of type 0xEBB, name 101, language 0 that the compiled page reads.
# Each range is the text between two "####" lines, without the line break that ends it. Fails where
# the compiled page does not name a range at its offset and length.
set -eu
src=$(dirname "$0")/NSMedRefundReq.aspx.res.txt
page=$(dirname "$0")/ASP/NSMedRefundReq.aspx.vb
out=$1
mkdir -p "$(dirname "$out")"
parts=$(mktemp -d)
awk -v dir="$parts" '/^####/ { if (n++) printf "%s", text > (dir "/" n - 1); text = ""; first = 1; next }
     { text = text (first ? "" : "\n") $0; first = 0 } END { printf "%s", text > (dir "/" n) }' "$src"
offset=0
i=1
while [ -f "$parts/$i" ]; do
  length=$(wc -c < "$parts/$i")
  if ! grep -Eq "(__w, |\()$offset, $length, True\)" "$page"; then
    echo "build-res.sh: range $i is $offset, $length, which $page does not name" >&2; rm -rf "$parts"; exit 1
  fi
  cat "$parts/$i" >> "$parts/all"
  offset=$((offset + length))
  i=$((i + 1))
done
le32() { printf "$(printf '\\%03o\\%03o\\%03o\\%03o' $(($1 & 255)) $(($1 >> 8 & 255)) $(($1 >> 16 & 255)) $(($1 >> 24 & 255)))"; }
{
  le32 0; le32 32; printf '\377\377\000\000\377\377\000\000'; le32 0; le32 0; le32 0; le32 0
  le32 "$offset"; le32 32; printf '\377\377\273\016\377\377\145\000'; le32 0; printf '\060\000\000\000'; le32 0; le32 0
  cat "$parts/all"
} > "$out"
rm -rf "$parts"
