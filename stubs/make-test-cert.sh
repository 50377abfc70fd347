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
# Mono's store hands out no key whose private numbers fall short of their full length (D that of
# the modulus, P, Q, DP, DQ and InverseQ half of it), and OpenSSL makes such keys now and then:
# keys are made until the lengths that openssl prints are all full.
until openssl genrsa -traditional -out "$work/key.pem" 2048 2>/dev/null &&
  [ "$(openssl asn1parse -in "$work/key.pem" | awk -F: '/INTEGER/ { v = $NF; sub(/^00/, "", v); printf "%d ", length(v) / 2 }')" = \
    "0 256 3 256 128 128 128 128 128 " ]; do :; done
openssl req -x509 -new -key "$work/key.pem" -days 365 -subj "/CN=Test Lawyer ID_000000000" -out "$work/cert.pem"
openssl x509 -in "$work/cert.pem" -outform der -out "$dir/c:\\masig\\000000000.cer"
# Mono reads PKCS#12 files sealed with 3DES and a SHA-1 MAC.
openssl pkcs12 -export -inkey "$work/key.pem" -in "$work/cert.pem" -out "$pfx" -passout pass: \
  -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
# An earlier run's certificate goes first, so the store holds one test certificate.
certmgr -list -c My | awk '/Subject Name:.*ID_000000000/{f=1} f&&/Unique Hash:/{print $3; f=0}' |
  while read -r hash; do certmgr -del -c My "$hash" >/dev/null; done
certmgr -add -c -p "" My "$pfx" >/dev/null
certmgr -importKey -c -p "" My "$pfx" >/dev/null
