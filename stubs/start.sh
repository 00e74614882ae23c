#!/usr/bin/env bash
# Starts alraro as its users run it, with the stand-ins of this folder: builds if needed, registers
# the stand-in WebView2 runtime, starts the stand-in site on port 24016 and writes a CTAG.SET
# naming it into the program's settings folder, starts the stand-in mail server on port 2525, then
# runs the program under Mono (under Xvfb when no DISPLAY is set). The stand-ins stop when the
# program exits.
set -eo pipefail
source "$(dirname "$0")/env.sh"
# The stand-in site keeps one port, as the real site keeps one address: the lists, logs and saved
# pages the program keeps hold full addresses, so they still answer after a restart.
site_port=24016
mono "$root/stubs/site/bin/Debug/net48/site.exe" "$site_port" > /dev/null &
site_pid=$!
# The stand-in mail server: host localhost, port 2525, user and sender alraro@localhost, password
# alraro; the mails it accepts land in stubs/smtp/bin/mail as .eml files.
cert-sync --user "$cert_dir/cert.pem" > /dev/null
mono "$root/stubs/smtp/bin/Debug/net48/smtp.exe" 2525 alraro@localhost alraro "$root/stubs/smtp/bin/mail" "$cert_dir/cert.pfx" > /dev/null &
smtp_pid=$!
trap 'kill $site_pid $smtp_pid 2>/dev/null' EXIT
# The program keeps its data in the upper-cased $HOME/爆サイ専用ブラウザ.
settings="${HOME^^}/爆サイ専用ブラウザ/設定"
mkdir -p "$settings"
b="http://127.0.0.1:$site_port/"
cat <<XML | iconv -f UTF-8 -t SHIFT_JIS > "$settings/CTAG.SET"
<?xml version="1.0" encoding="shift_jis"?>
<タグアドクラス>
<アド00爆サイアドレス>$b</アド00爆サイアドレス>
<アド05エリアトップ>${b}areatop/acode=</アド05エリアトップ>
<アド06エリアヘッダー>${b}areaheader/acode=</アド06エリアヘッダー>
<アド07エリアメニュー>${b}areamenu/acode=</アド07エリアメニュー>
<アド08エリアメイン>${b}areamain/acode=</アド08エリアメイン>
<アド09掲示板>${b}thr_tl/acode=</アド09掲示板>
<アド10スレッド>${b}thr_res/acode=</アド10スレッド>
<アド11個別レス>${b}thr_res_show/acode=</アド11個別レス>
<アド16ぐぐる>http://localhost:$site_port/search?q=</アド16ぐぐる>
<タグ整正2後>&lt;a href="${b}thr_res</タグ整正2後>
</タグアドクラス>
XML
echo "stand-in site: $b   (CTAG.SET written to $settings)"
cd "$root/src/bin/Debug/net48"
if [ -n "$DISPLAY" ]; then mono alraro.exe; else xvfb-run -a -s "-screen 0 1400x1000x24" mono alraro.exe; fi
