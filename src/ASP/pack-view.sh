#!/usr/bin/env bash
# Builds the Win32 resource file that holds a page's literal markup, the way ASP.NET's compiled page classes read it:
# resource type 0xEBB, name 101, language 0, the pieces laid at the (offset, size) pairs the page class names.
# Usage: pack-view.sh PAGE_CLASS.vb VIEW_FILE OUT.res
# Each piece of the view starts after its marker <%--@OFFSET--%> and runs to the next marker; it is padded to its size
# with spaces before its last line break. Fails when a piece is missing, unknown or longer than its size.
set -euo pipefail
export LC_ALL=C
class=$1 view=$2 out=$3

pairs=$(grep -oE '(CreateResourceBasedLiteralControl\(|WriteUTF8ResourceString\(__w, )[0-9]+, [0-9]+' "$class" |
        grep -oE '[0-9]+, [0-9]+$' | tr -d ',' | sort -n -u)
text=$(cat "$view"; printf x)
text=${text%x}

for marker in $(grep -oE '<%--@[0-9]+--%>' "$view" | grep -oE '[0-9]+'); do
    grep -qE "^$marker " <<< "$pairs" || { echo "pack-view: $view: no piece at offset $marker in $class" >&2; exit 1; }
done

data=""
next=0
while read -r offset size; do
    [ "$offset" -eq "$next" ] || { echo "pack-view: $class: a gap or overlap at offset $next" >&2; exit 1; }
    marker="<%--@$offset--%>"
    case $text in *"$marker"*) ;; *) echo "pack-view: $view: the piece at offset $offset is missing" >&2; exit 1;; esac
    piece=${text#*"$marker"}
    piece=${piece%%<%--@*}
    length=${#piece}
    [ "$length" -le "$size" ] || { echo "pack-view: $view: the piece at offset $offset is $length bytes, over its $size" >&2; exit 1; }
    pad=$(printf '%*s' $((size - length)) '')
    case $piece in
        *$'\n'*) piece="${piece%$'\n'*}$pad"$'\n'"${piece##*$'\n'}" ;;
        *) piece="$piece$pad" ;;
    esac
    data+=$piece
    next=$((offset + size))
done <<< "$pairs"

u16() { printf "$(printf '\\x%02x\\x%02x' $(($1 & 255)) $(($1 >> 8 & 255)))"; }
u32() { u16 $(($1 & 65535)); u16 $(($1 >> 16)); }
# An entry header: DataSize, HeaderSize, type and name as numbers, DataVersion, MemoryFlags, LanguageId, Version, Characteristics.
header() { u32 "$1"; u32 32; u16 0xFFFF; u16 "$2"; u16 0xFFFF; u16 "$3"; u32 0; u16 0; u16 0; u32 0; u32 0; }
{
    header 0 0 0
    header "$next" 0xEBB 101
    printf '%s' "$data"
    printf '%*s' $(((4 - next % 4) % 4)) '' | tr ' ' '\0'
} > "$out"
