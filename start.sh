#!/usr/bin/env bash
# Builds the program and starts it under Mono on the current DISPLAY, passing on its options.
# Stand-in for the installed suite: the registry key that the program reads at startup, written
# into .registry/ here (MONO_REGISTRY_PATH), with EXEPath at the license client stand-in.
set -e
cd "$(dirname "$0")"
dotnet build src/KofaxLicenseNameFix.vbproj -nologo -v q
key=".registry/LocalMachine/software/kofax image products/ascent capture/3.0"
mkdir -p "$key"
cat > "$key/values.xml" <<VALUES
<values>
<value name="CurrentVersion" type="string">10.0</value>
<value name="EXEPath" type="string">$PWD/stubs/ACLicClnt/bin/Debug/net48</value>
</values>
VALUES
MONO_REGISTRY_PATH="$PWD/.registry" exec mono src/bin/Debug/net48/KofaxLicenseNameFix.exe "$@"
