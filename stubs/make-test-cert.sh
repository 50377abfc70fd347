#!/usr/bin/env bash
# Stand-in for the lawyer's card: makes a self-signed RSA certificate whose subject carries
# ID_000000000 (the ID that Form3 asks NCCTools for) and puts it, with its private key, into the
# running user's certificate store under Mono. In the folder given (default: here) it also leaves
# the files that ImportCertificate and ExportCertificate open, c:\masig\000000000.cer and
# C:\masig\psd\test.pfx (no password), names that Mono takes as they are.
set -euo pipefail
dir=${1:-.}
work=$(mktemp -d)
trap 'rm -rf "$work"' EXIT
pfx="$dir/C:\\masig\\psd\\test.pfx"
openssl req -x509 -newkey rsa:2048 -nodes -days 365 -subj "/CN=Test Lawyer ID_000000000" \
  -keyout "$work/key.pem" -out "$work/cert.pem" 2>/dev/null
openssl x509 -in "$work/cert.pem" -outform der -out "$dir/c:\\masig\\000000000.cer"
# Mono reads PKCS#12 files sealed with 3DES and a SHA-1 MAC.
openssl pkcs12 -export -inkey "$work/key.pem" -in "$work/cert.pem" -out "$pfx" -passout pass: \
  -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
# An earlier run's certificate goes first, so the store holds one test certificate.
certmgr -list -c My | awk '/Subject Name:.*ID_000000000/{f=1} f&&/Unique Hash:/{print $3; f=0}' |
  while read -r hash; do certmgr -del -c My "$hash" >/dev/null; done
certmgr -add -c -p "" My "$pfx" >/dev/null
certmgr -importKey -c -p "" My "$pfx" >/dev/null
