#!/bin/bash
# Stand-in for the SVG device, which is not to be had here: not the device itself. It makes a
# pseudo-terminal pair with socat, links the program's end as ./COM1 (where the program opens its
# port under Mono) and sends there each line it reads on its standard input, a few milliseconds apart.
while IFS= read -r line; do
    printf '%s\n' "$line"
    sleep 0.005
done | exec socat -u STDIN PTY,link=COM1,rawer
