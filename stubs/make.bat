#!/bin/sh
# Stand-in for the board's make.bat (its compiler and flash writer), which this machine lacks.
# Called as make.bat batchpath compilerpath writerpath COMn: checks that block.h is in the
# batch folder and records the arguments in make.log there.
dir=$(printf '%s' "$1" | tr '\\' /)
if [ ! -f "$dir/block.h" ]; then
    echo "make.bat: no block.h in $dir" >&2
    exit 1
fi
printf '%s\n' "$*" >> "$dir/make.log"
