#!/usr/bin/env bash
# Installs the card reader stand-in as the reader's installer would: builds SecureICCardPlugin2.dll and registers
# its folder in the registry (HKEY_LOCAL_MACHINE\SOFTWARE\SYVOZA JALNEVO\PSDAV2, value AU201Ver210Path), where
# 066 and 162 look for it. Mono keeps HKEY_LOCAL_MACHINE under /etc/mono/registry (MONO_REGISTRY_PATH names
# another), so run it as the user that may write there, with the same MONO_REGISTRY_PATH as the program.
set -eu
cd "$(dirname "$0")/../.."
dotnet build stubs/SecureICCardPlugin/SecureICCardPlugin.csproj -nologo -v:q
folder="$(pwd)/build/bin/SecureICCardPlugin/Debug"
csharp -e "Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@\"SOFTWARE\\SYVOZA JALNEVO\\PSDAV2\").SetValue(\"AU201Ver210Path\", @\"$folder\");"
echo "registered $folder"
