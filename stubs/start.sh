#!/bin/bash
# Starts DesktopRadar under Mono with the stand-ins for what Windows gives it (see README.md):
# user32.dll (libuser32.so) and the desktop's wallpaper setting.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
stubs="$root/stubs"
[ -f "$stubs/libuser32.so" ] || gcc -shared -fPIC -o "$stubs/libuser32.so" "$stubs/user32.c"
# The current wallpaper lives in Mono's registry emulation; set it only where no value is there yet.
key="$HOME/.mono/registry/CurrentUser/software/microsoft/internet explorer/desktop/general"
if ! grep -qs 'name="Wallpaper"' "$key/values.xml"; then
    mkdir -p "$key"
    [ -f "$key/values.xml" ] || echo '<values>' > "$key/values.xml"
    sed -i '/<\/values>/d' "$key/values.xml"
    printf '<value name="Wallpaper"\ntype="string">%s</value>\n</values>\n' "$stubs/wallpaper.png" >> "$key/values.xml"
fi
export MONO_IOMAP=all LD_LIBRARY_PATH="$stubs${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
exec mono "$root/src/bin/Debug/net48/DesktopRadar.exe" "$@"
