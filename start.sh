#!/usr/bin/env bash
# Builds the device manager with the plugins in the build, then starts it (under Xvfb when no display is set).
set -e
cd "$(dirname "$0")"
dotnet build 042_DRADEVIObtpsdaCoreDeviceManager/src/DRADEVIObtpsdaCoreDeviceManager.vbproj -nologo -v:q
export MONO_IOMAP=all
# Mono's Windows Forms open an X input method context per window; Xlib's input method code can crash the
# program (SIGSEGV in native code), as .ci/run says: text is typed without one.
export MONO_WINFORMS_XIM_STYLE=disabled
exe=build/bin/DRADEVIObtpsdaCoreDeviceManager/Debug/DRADEVIO.bt.psda.Core.DeviceManager.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
