#!/usr/bin/env bash
# Lays out the user data that the installer puts into CommonDocuments\PRIBEVIO-CO2\ (under Mono: /PRIBEVIO-CO2/),
# from the folders that ship with each part. Files already there (e.g. settings the user changed) are kept.
set -u
cd "$(dirname "$0")"
mkdir -p /PRIBEVIO-CO2
for d in 001_WindowsApplication/userdata 002_CALSAZA/userdata; do
  [ -d "$d" ] && cp -rn "$d"/. /PRIBEVIO-CO2/
done
exit 0
