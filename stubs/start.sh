#!/usr/bin/env bash
# 代役で起動します: アプリと描画エンジンの代役 (mono-webkit.dll) を out/ に作り、ランキングサイトの代役
# (stubs/ranking-site) を 127.0.0.1 で出して、http_proxy でそこへ向けたまま mono で起動します。
set -e
cd "$(dirname "$0")/.."
dotnet build src/WindowsApplication1.vbproj -o out
dotnet build stubs/mono-webkit/mono-webkit.vbproj -o out
PORT=${PORT:-8765}
python3 -m http.server "$PORT" --bind 127.0.0.1 --directory stubs/ranking-site >/dev/null 2>&1 &
server=$!
trap 'kill $server' EXIT
MONO_BROWSER_ENGINE=webkit MONO_IOMAP=all http_proxy=http://127.0.0.1:$PORT mono out/WindowsApplication1.exe
