#!/bin/bash
# Avvio di TORRAVO sotto Mono con lo STAND-IN del servizio delle caratteristiche contributive
# (stubs/CCUniEMensServer, su 127.0.0.1:8731 come negli indirizzi di App.config).
# Non compila nulla: usa le uscite di `dotnet build` (bin/Debug di ciascun progetto).
# Avvia il server in background, attende che ascolti, esegue il programma e, alla sua fine, ferma il server.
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
