#!/bin/sh
# Stand-in for Windows' format.com, which is not here: it prints what it was asked,
# reads the confirming Enter and formats nothing.
echo "format.com stand-in: asked for: $*"
echo "Press ENTER when ready..."
read -r answer
echo "Nothing formatted."
