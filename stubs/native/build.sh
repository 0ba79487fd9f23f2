#!/bin/bash
# Builds the native stand-ins for the Windows DLLs the code declares (see each .c file's top).
cd "$(dirname "$0")"
for f in winspool winppla; do
    gcc -shared -fPIC -O2 -o lib$f.so $f.c || exit 1
done
