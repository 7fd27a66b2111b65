#!/usr/bin/env bash
# Installs what the programs and their tests need on this machine (Debian): Mono with Windows
# Forms, an X server with a window manager, xdotool, a Japanese font, and local mail/FTP servers.
set -eu
export DEBIAN_FRONTEND=noninteractive
apt-get update
apt-get install -y mono-complete xvfb openbox xdotool fonts-ipafont-gothic python3-aiosmtpd python3-pyftpdlib
