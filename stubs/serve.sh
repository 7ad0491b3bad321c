# Sourced by tests/run and start. serve_folder FOLDER builds the server stand-in
# (ServerStandIn.vb), makes its certificate for drive.google.com and consoletools.example in a
# scratch HOME whose Mono trusts it, starts it on 127.0.0.1 over FOLDER and points http_proxy at
# it. The stand-in and the scratch HOME go when the calling script exits.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)

serve_folder() {
    local port=8631
    dotnet build "$stubs/ServerStandIn.vbproj" -nologo -v q >/dev/null
    scratch=$(mktemp -d)
    openssl req -x509 -newkey rsa:2048 -nodes -days 30 -subj /CN=drive.google.com \
        -addext subjectAltName=DNS:drive.google.com,DNS:consoletools.example -keyout "$scratch/key.pem" -out "$scratch/cert.pem" 2>/dev/null
    openssl pkcs12 -export -passout pass: -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 \
        -inkey "$scratch/key.pem" -in "$scratch/cert.pem" -out "$scratch/cert.pfx"
    export HOME=$scratch
    cert-sync --user "$scratch/cert.pem" >/dev/null
    mono "$stubs/bin/Debug/net48/ServerStandIn.exe" "$1" "$port" "$scratch/cert.pfx" >"$scratch/server.log" 2>&1 &
    server_pid=$!
    trap 'kill $server_pid 2>/dev/null; rm -rf "$scratch"' EXIT
    export http_proxy=http://127.0.0.1:$port
    for _ in $(seq 100); do
        grep -q Serving "$scratch/server.log" && return 0
        sleep 0.1
    done
    cat "$scratch/server.log" >&2
    return 1
}
