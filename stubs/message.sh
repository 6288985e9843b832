#!/bin/sh
# Stand-in for the companion's AI inside the game, the host that writes message.txt.
# It writes its arguments, one line each, to message.txt in Shift_JIS in the folder it is run in.
awk 'BEGIN { for (i = 1; i < ARGC; i++) printf "%s%s", (i > 1 ? "\r\n" : ""), ARGV[i] }' "$@" |
    iconv -f UTF-8 -t SHIFT_JIS > message.txt
