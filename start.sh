#!/bin/bash
# Starts ObsaLio on Linux (Mono), as a desktop session would have it:
#  - builds the program if it is not built yet,
#  - starts CUPS where no cupsd runs and adds a CUPS-PDF queue "PDF" where no printer exists
#    (printed receipts then land as PDF files in ~/PDF),
#  - starts the EFSTA register stand-in on 127.0.0.1:5618 if nothing listens there,
#  - starts the update server stand-in on 127.0.0.1:5619 if nothing listens there, serving the
#    Windows program stand-in as the setup; the program runs with http_proxy pointing at it, so that
#    its fixed update address reaches it (127.0.0.1 is still reached directly); the update is asked
#    over https, so a certificate for www.updates.example is made once and trusted for this user,
#  - runs the program from the data folder $OBSALIO_HOME (default ~/ObsaLio): the program's fixed
#    data folder C:\ObsaLio\ is a relative path there.
# Needs an X display (DISPLAY), e.g. a desktop session or Xvfb.
set -e
root=$(cd "$(dirname "$0")" && pwd)
home=${OBSALIO_HOME:-$HOME/ObsaLio}
exe=$root/src/bin/Debug/net48/ObsaLio.exe
efr=$root/stubs/EfstaRegister/bin/Debug/net48/EfstaRegister.exe
upd=$root/stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe

[ -f "$exe" ] && [ -f "$efr" ] && [ -f "$upd" ] || dotnet build "$root/ObsaLio.sln" -v q -nologo

if ! pgrep -x cupsd >/dev/null; then cupsd; sleep 1; fi
if ! lpstat -p 2>/dev/null | grep -q '^printer'; then
    lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d PDF
fi

mkdir -p "$home" "$HOME/Desktop"
if [ ! -f "$home/Update.pfx" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=www.updates.example \
        -addext subjectAltName=DNS:www.updates.example -keyout "$home/Update.key" -out "$home/Update.crt" 2>/dev/null
    openssl pkcs12 -export -passout pass: -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 \
        -inkey "$home/Update.key" -in "$home/Update.crt" -out "$home/Update.pfx"
    rm "$home/Update.key"
    cert-sync --user "$home/Update.crt" >/dev/null
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/5618) 2>/dev/null; then
    nohup mono "$efr" --port 5618 --data "$home/EFR" >"$home/EFR.log" 2>&1 &
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/5619) 2>/dev/null; then
    nohup mono "$upd" --port 5619 --file "$root/stubs/WindowsProgramm/bin/WindowsProgramm.exe" --cert "$home/Update.pfx" >"$home/Update.log" 2>&1 &
fi

cd "$home"
export LANG=de_DE.UTF-8 http_proxy=http://127.0.0.1:5619
exec mono "$exe" "$@"
