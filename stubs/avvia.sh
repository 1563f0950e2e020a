#!/bin/bash
# Starts TORRAVO under Mono with the STAND-IN of the contribution characteristics service
# (stubs/CCUniEMensServer, on 127.0.0.1:8731 as in the App.config addresses).
# Builds nothing: uses the outputs of `dotnet build` (bin/Debug of each project).
# Starts the server in the background, waits until it listens, runs the program and, when it ends, stops the server.
cd "$(dirname "$0")/.." || exit 1
PORTA=8731
mono stubs/CCUniEMensServer/bin/Debug/CCUniEMensServer.exe $PORTA &
SERVER=$!
trap 'kill $SERVER 2>/dev/null; wait $SERVER 2>/dev/null' EXIT
trap 'exit 130' INT TERM

for i in $(seq 1 100); do
    (exec 3<>/dev/tcp/127.0.0.1/$PORTA) 2>/dev/null && break
    kill -0 $SERVER 2>/dev/null || { echo "CCUniEMensServer non avviato" >&2; exit 1; }
    sleep 0.1
done

MONO_IOMAP=all mono 001_TORRAVO/src/bin/Debug/TORRAVO.exe "$@"
