# Stand-in plumbing, sourced by start.sh and tests/run.sh; not part of the robot program.
# Sets up a working folder WORK for the program as it would find things on its own machine:
# the literal "C:\Msdevstd\work\" folder, prisatec.ini, sensor_table.csv and the two sounds;
# socat ptys whose program ends are COM15 (controller board), COM16 (GPS unit) and COM17 (TDS01V)
# with the stand-ins of stubs/ on the other ends; the capture stand-in; the LD_PRELOAD shim;
# a null ALSA device; and Xvfb when no DISPLAY is set. The stand-ins' inputs are files in WORK,
# written with plain defaults when missing: readings.txt, gps.txt, angles.txt and frames/.
# plumbing_stop ends all that it started.

TOP=${TOP:-$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)}
PLUMBING_PIDS=()

plumbing_build() {
    if [ ! -f "$TOP/src/bin/Debug/net48/prisatec.exe" ] || [ ! -f "$TOP/stubs/bin/Debug/net48/stubs.exe" ]; then
        dotnet build "$TOP/src/prisatec.vbproj" -v q -nologo -clp:ErrorsOnly >&2 && dotnet build "$TOP/stubs/stubs.vbproj" -v q -nologo -clp:ErrorsOnly >&2
    fi
}

plumbing_default_files() {
    local dir='C:\Msdevstd\work\'
    mkdir -p "$WORK/$dir" "$WORK/frames"
    [ -f "$WORK/${dir}prisatec.ini" ] || cp "$TOP/src/prisatec.ini" "$WORK/${dir}prisatec.ini"
    cp "$TOP/src/sensor_table.csv" "$WORK/sensor_table.csv"
    cp "$TOP/src/passing_waypoint.wav" "$WORK/.\\passing_waypoint.wav"
    cp "$TOP/src/wait_mode.wav" "$WORK/.\\wait_mode.wav"
    [ -f "$WORK/readings.txt" ] || printf '%s\n' battery,200 psd_right,60 psd_left,30 sonar,2940 \
        thermistor,256 accel_x,512 accel_y,500 accel_z,700 touch,3 direction,5 raw,100 > "$WORK/readings.txt"
    [ -f "$WORK/angles.txt" ] || printf '%s\n' heading,90.0 pitch,-5.0 roll,2.5 > "$WORK/angles.txt"
    [ -f "$WORK/gps.txt" ] || printf '%s\n' \
        '$GPGGA,062538.000,3541.5680,N,13935.7650,E,1,08,1.0,10.0,M,34.1,M,,*48' \
        '$GPGGA,062539.000,3541.5690,N,13935.7660,E,1,08,1.0,10.0,M,34.1,M,,*48' > "$WORK/gps.txt"
    if [ ! -f "$WORK/frames/h11c_left.bmp" ]; then
        # Two 320x240 frames: a red square on grey, 40 pixels further left in the right camera's.
        # The vision window shows h11c_right.bmp on its left, so that file holds the left camera's.
        # 32-bit: Mono's libgdiplus loads a 24-bit BMP with no alpha, so a picture box shows nothing.
        python3 - "$WORK/frames" <<'PY'
import struct, sys
def bmp(path, square_x):
    w, h = 320, 240
    rows = []
    for y in range(h - 1, -1, -1):
        row = bytearray()
        for x in range(w):
            red = square_x <= x < square_x + 40 and 100 <= y < 140
            row += bytes((0, 0, 220, 255)) if red else bytes((128, 128, 128, 255))
        rows.append(bytes(row))
    data = b"".join(rows)
    head = b"BM" + struct.pack("<IHHI", 54 + len(data), 0, 0, 54)
    info = struct.pack("<IiiHHIIiiII", 40, w, h, 1, 32, 0, len(data), 2835, 2835, 0, 0)
    open(path, "wb").write(head + info + data)
bmp(sys.argv[1] + "/h11c_left.bmp", 120)
bmp(sys.argv[1] + "/h11c_right.bmp", 160)
open(sys.argv[1] + "/report.txt", "w").write("対象の位置情報　　x_y_z,1000.0,200.0,0.0\n")
PY
    fi
}

# plumbing_port NAME STAND-IN ARGS...: a pty linked as WORK/NAME, the stand-in on its other end.
# A holder keeps the program's end open, so socat goes on when the program closes the port.
plumbing_port() {
    local name=$1; shift
    rm -f "$WORK/$name"
    socat "pty,raw,echo=0,link=$WORK/$name" "EXEC:mono $TOP/stubs/bin/Debug/net48/stubs.exe $*" &
    PLUMBING_PIDS+=($!)
    for _ in $(seq 50); do [ -e "$WORK/$name" ] && break; sleep 0.1; done
    sleep infinity < "$WORK/$name" &
    PLUMBING_PIDS+=($!)
}

plumbing_start() {
    plumbing_build
    plumbing_default_files
    gcc -shared -fPIC -o "$WORK/ioctl_shim.so" "$TOP/stubs/ioctl_shim.c" -ldl
    export LD_PRELOAD="$WORK/ioctl_shim.so"
    export XDG_CONFIG_HOME="$TOP/stubs"
    # The file dialogs open on the desktop folder: here, the working folder.
    export XDG_DESKTOP_DIR="$WORK"
    if [ -z "${DISPLAY:-}" ]; then
        Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
        PLUMBING_PIDS+=($!)
        export DISPLAY=:97
        sleep 1
    fi
    plumbing_port COM15 controller "$WORK/readings.txt" "$WORK/controller.log"
    plumbing_port COM16 gps "$WORK/gps.txt"
    plumbing_port COM17 tds01v "$WORK/angles.txt"
    (cd "$WORK" && exec mono "$TOP/stubs/bin/Debug/net48/stubs.exe" capture "$WORK/frames") &
    PLUMBING_PIDS+=($!)
}

plumbing_stop() {
    kill "${PLUMBING_PIDS[@]}" 2>/dev/null
    pkill -f "$TOP/stubs/bin/Debug/net48/stubs.exe" 2>/dev/null
    wait 2>/dev/null
    return 0
}
