#!/bin/sh
# Stand-in for the game client (the process GVOnline.bin that writes the chat logs).
# It runs as an executable named GVOnline.bin, the name DOL/LogHandleThread.vb looks for, creates
# yyyyMMddHHmmss.html in the log folder in the game's format (header lines up to <BODY bgcolor=...>,
# one <FONT color="#rrggbb">text</FONT><BR> line per entry, </BODY> and </HTML> last), appends
# each line read from standard input ("rrggbb text", text as the game shows it, e.g.
# "Name>hello", "Name >>>hi", ">> Name>hi" or a plain system message) before the footer, and
# exits at the end of its input, so the program sees the client go away.
#
#   stubs/dolclient/dolclient.sh [logdir] < lines
#
# logdir defaults to the folder Define.Path.DolLogDir gives under Mono with MONO_IOMAP=all:
# "$HOME/KOEI/GV Online/Log/Chat". The log file's path is printed on standard output.
set -e

if [ "$DOLCLIENT_AS_GAME" != 1 ]; then
    # Mono finds a process by the file name of its executable: run this script with a copy of
    # the shell named GVOnline.bin.
    dir="${TMPDIR:-/tmp}/dolclient-$(id -u)"
    mkdir -p "$dir"
    if [ ! -x "$dir/GVOnline.bin" ]; then
        cp "$(readlink -f /bin/sh)" "$dir/GVOnline.bin.$$"
        mv "$dir/GVOnline.bin.$$" "$dir/GVOnline.bin"
    fi
    DOLCLIENT_AS_GAME=1 exec "$dir/GVOnline.bin" "$0" "$@"
fi

logdir="${1:-$HOME/KOEI/GV Online/Log/Chat}"
mkdir -p "$logdir"
log="$logdir/$(date +%Y%m%d%H%M%S).html"
footer='</BODY>\r\n</HTML>\r\n'
footer_bytes=18

printf '<HTML>\r\n<HEAD>\r\n<META http-equiv="Content-Type" content="text/html; charset=UTF-8">\r\n<TITLE>Chat Log</TITLE>\r\n</HEAD>\r\n<BODY bgcolor="#000000">\r\n'"$footer" > "$log"
echo "$log"

while IFS= read -r line || [ -n "$line" ]; do
    rgb="${line%% *}"
    case "$line" in
        *" "*) text="${line#* }" ;;
        *) text="" ;;
    esac
    html=$(printf '%s' "$text" | sed -e 's/&/\&amp;/g' -e 's/</\&lt;/g' -e 's/>/\&gt;/g' \
        -e 's/"/\&quot;/g' -e 's/\\/\&#92;/g')
    # The new line takes the footer's place and the footer is written after it again.
    truncate -s "-$footer_bytes" "$log"
    printf '<FONT color="#%s">%s</FONT><BR>\r\n'"$footer" "$rgb" "$html" >> "$log"
done
