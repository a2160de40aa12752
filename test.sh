#!/usr/bin/env bash
# Builds every part and runs all the tests under Mono (forms tests under Xvfb).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build ERP.sln
# The print test needs a printer: where no init system did, start CUPS and add its PDF printer.
lpstat -r | grep -q not && /usr/sbin/cupsd
lpstat -v 2>/dev/null | grep -q cups-pdf: || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
# Mono's file dialogs reopen the last folder kept in ~/.mono: the tests run with a home of their own.
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
HOME=$(mktemp -d) xvfb-run -a mono "$runner" tests/ERP.Tests/bin/Debug/net48/ERP.Tests.dll -parallel none
