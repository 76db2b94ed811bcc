#!/usr/bin/env bash
# Installs what the program and its tests need (Mono, Xvfb, shapelib) where it is missing.
set -euo pipefail
export DEBIAN_FRONTEND=noninteractive
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v shpcreate >/dev/null \
   || ! ldconfig -p | grep libshp.so.2 >/dev/null; then
    apt-get update -qq
    apt-get install -y -qq mono-complete xvfb xauth libshp2 shapelib >/dev/null
fi
