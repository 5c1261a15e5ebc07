#!/bin/sh
# Stand-in for the program that Windows associates with .txt files (see stubs/registry):
# the explorer hands over a Windows-style path with backslashes; this turns it into a
# Linux path and shows the file with xmessage.
exec /usr/bin/xmessage -file "$(printf '%s' "$1" | tr '\\' '/')"
