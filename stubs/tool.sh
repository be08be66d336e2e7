#!/usr/bin/env bash
# Stand-in for the suite's tools that the helper closes (Mz7Optimizer, MzRamBooster, ...), which
# can't be had here: becomes a copy of sleep under the given name, which runs until it is ended.
# Use: bash stubs/tool.sh NAME &
set -eu
dir=$(mktemp -d)
cp "$(command -v sleep)" "$dir/$1"
exec "$dir/$1" infinity
