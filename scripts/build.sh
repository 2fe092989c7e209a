#!/usr/bin/env bash
# Builds the site into src/bin (App.dll, the stand-ins' Stubs.dll, NuGet dependencies) and copies
# the third-party scripts from npm to the paths the pages link.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
npm ci --no-audit --no-fund --loglevel=error
m=node_modules
mkdir -p src/Scripts/Lib/jQuery/Plugins src/Styles/images src/images
cp $m/jquery/dist/jquery.min.js $m/jquery-ui/dist/jquery-ui.min.js $m/gritter/js/jquery.gritter.js \
   $m/webui-popover/dist/jquery.webui-popover.min.js src/Scripts/
cp $m/jquery-timepicker/jquery.timepicker.js src/Scripts/Lib/jQuery/Plugins/
cp $m/jquery-ui/dist/themes/base/jquery-ui.min.css $m/gritter/css/jquery.gritter.css \
   $m/webui-popover/dist/jquery.webui-popover.min.css src/Styles/
cp $m/jquery-ui/dist/themes/base/images/* src/Styles/images/
cp $m/gritter/images/gritter*.png src/images/
dotnet build src/App.vbproj -nologo -v:q
dotnet build stubs/Stubs.vbproj -nologo -v:q
