# Sourced by stubs/start.sh and tests/run.sh: builds the program and the stand-ins, and sets up
# what the program needs under Mono.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
dotnet build "$root/tests/alraro.Tests.vbproj" -nologo -v q -clp:ErrorsOnly
# The program's paths use backslashes; this lets Mono read them as folder separators.
export MONO_IOMAP=all
# The stand-in WebView2 runtime, registered where the runtime's installer registers itself, so that
# the program's runtime check (CheckWebView2Runtime) finds it.
export MONO_REGISTRY_PATH="$root/stubs/WebView2/bin/registry"
key="$MONO_REGISTRY_PATH/LocalMachine/software/wow6432node/microsoft/edgeupdate/clients/{f3017226-fe2a-4295-8bdf-00c3a9a7e4c5}"
mkdir -p "$key"
printf '<values>\n<value name="pv" type="string">1.0.0</value>\n</values>\n' > "$key/values.xml"
# The stand-in mail server's certificate for localhost, made once. Mono's TLS reads a PKCS#12 file
# only with the old ciphers. Mono's store files a certificate by its subject, so each one made gets
# a subject of its own, to stand beside those trusted before.
cert_dir="$root/stubs/smtp/bin/cert"
if [ ! -f "$cert_dir/cert.pfx" ]; then
  mkdir -p "$cert_dir"
  openssl req -x509 -newkey rsa:2048 -nodes -keyout "$cert_dir/key.pem" -out "$cert_dir/cert.pem" -days 3650 \
    -subj "/O=alraro stand-in $(date +%s%N)/CN=localhost" -addext "subjectAltName=DNS:localhost,IP:127.0.0.1" 2> /dev/null
  openssl pkcs12 -export -in "$cert_dir/cert.pem" -inkey "$cert_dir/key.pem" -out "$cert_dir/cert.pfx" -passout pass: \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi
