#!/usr/bin/env bash
# 替身（stand-in）：打印机。机器上没有真打印机，这里用 Debian 的 CUPS 和 cups-pdf 虚拟打印机代替，
# 打印结果写成 PDF。本脚本不安装任何软件包（见 README），只在 cupsd 没运行时启动它，并把 PDF 打印机设为默认。
set -e
running() { lpstat -r 2>/dev/null | grep -q "is running"; }
if ! running; then
    cupsd
    for i in $(seq 1 50); do running && break; sleep 0.2; done
fi
lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
