#!/bin/bash
# Installs, from Debian's packages, what building, running and testing Tunnel Manager need:
# Mono with its Windows Forms, Xvfb, Debian's plink (putty-tools) and OpenSSH's server (the gateway for tests and tries).
set -e
export DEBIAN_FRONTEND=noninteractive
apt-get update -q
apt-get install -y -q --no-install-recommends mono-complete xvfb xauth putty-tools openssh-server fonts-wqy-microhei
