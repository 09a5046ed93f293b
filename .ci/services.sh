# Sourced (". .ci/services.sh"): starts what the program and its tests need on this machine and
# exports the environment that they run in.
# - an X display with a system tray (Xvfb and trayer), where there is no display;
# - the local NTP server (chrony on 127.0.0.1:123), which TimeServer points at here;
# - the local FTP server (pyftpdlib on 127.0.0.1:2121, user mhfts3, password mhfts3);
# - ALSA's null device, so the shutter sound plays to nowhere and returns.
MHFTS3_RUN=${MHFTS3_RUN:-/tmp/mhfts3-run}
mkdir -p "$MHFTS3_RUN/ftp"
here=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export MONO_IOMAP=all
export ALSA_CONFIG_PATH=/usr/share/alsa/alsa.conf:$here/asoundrc
if [ -z "${DISPLAY:-}" ]; then
    export DISPLAY=:99
    if ! xdpyinfo >/dev/null 2>&1; then
        Xvfb :99 -screen 0 1280x1024x24 >"$MHFTS3_RUN/xvfb.log" 2>&1 &
        for _ in $(seq 50); do xdpyinfo >/dev/null 2>&1 && break; sleep 0.1; done
        trayer --edge top --align right --widthtype pixel --width 100 --heighttype pixel --height 24 >"$MHFTS3_RUN/trayer.log" 2>&1 &
    fi
fi
if ! pgrep -f "chronyd -x -d -f $MHFTS3_RUN/chrony.conf" >/dev/null; then
    cat >"$MHFTS3_RUN/chrony.conf" <<CONF
local stratum 10
allow 127.0.0.1
bindaddress 127.0.0.1
cmdport 0
pidfile $MHFTS3_RUN/chronyd.pid
driftfile $MHFTS3_RUN/chrony.drift
CONF
    chronyd -x -d -f "$MHFTS3_RUN/chrony.conf" >"$MHFTS3_RUN/chrony.log" 2>&1 &
fi
if ! pgrep -f "pyftpdlib -i 127.0.0.1 -p 2121" >/dev/null; then
    /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$MHFTS3_RUN/ftp" -u mhfts3 -P mhfts3 >"$MHFTS3_RUN/ftp.log" 2>&1 &
fi
sleep 1
