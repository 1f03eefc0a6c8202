# Sample script of the stand-in Homegear server for trying and testing HomegearKickstart (not the real Homegear).
# runScript("hallo.sh", True) runs it with /bin/sh and returns its exit code.
echo "Hallo von der Homegear-Stand-in, $(date '+%d.%m.%Y %H:%M:%S')"
exit 0
