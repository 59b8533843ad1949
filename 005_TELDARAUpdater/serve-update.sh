#!/usr/bin/env bash
# Prepares the updater's local update server and serves it on 127.0.0.1:8765 (the address in
# src/TELDARA.Updater.config): TELDARA.ServerVersion.xml with the given version, and the pack
# TELDARA.Update.zip that frmDownload downloads and unpacks into the deployment folder.
# Usage: 005_TELDARAUpdater/serve-update.sh [version] [port]
set -euo pipefail
VERSION="${1:-1.0.1.0}"
PORT="${2:-8765}"
HERE="$(cd "$(dirname "$0")" && pwd)"
DIR="${UPDATE_SERVER_DIR:-$HERE/bin/update-server}"
rm -rf "$DIR" && mkdir -p "$DIR/pack/Docs"
echo "$VERSION" > "$DIR/pack/TELDARA.Version.txt"
echo "TELDARA.ERP $VERSION: update pack built $(date -u +%F)" > "$DIR/pack/Docs/Changes.txt"
(cd "$DIR/pack" && python3 -c 'import zipfile,sys; z=zipfile.ZipFile("../TELDARA.Update.zip","w",zipfile.ZIP_DEFLATED); [z.write(f) for f in sys.argv[1:]]; z.close()' TELDARA.Version.txt Docs/Changes.txt)
rm -rf "$DIR/pack"
cat > "$DIR/TELDARA.ServerVersion.xml" <<XML
<?xml version="1.0" standalone="yes"?>
<TELDARA_Updater>
  <VersionInfo>
    <Version>$VERSION</Version>
    <PackageName>TELDARA.Update.zip</PackageName>
    <DeploymentPath>%Root%</DeploymentPath>
    <Description>TELDARA.ERP $VERSION</Description>
  </VersionInfo>
</TELDARA_Updater>
XML
echo "Update server: http://127.0.0.1:$PORT/ serving $DIR (version $VERSION)"
exec python3 -m http.server --bind 127.0.0.1 "$PORT" --directory "$DIR"
