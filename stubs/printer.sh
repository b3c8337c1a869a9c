#!/usr/bin/env bash
# Stands in for a report printer on machines that have none: starts CUPS when it is not running
# and, when no printer exists, adds a queue PDF (printer-driver-cups-pdf) that prints to PDF files
# and makes it the default. Called by run.sh and .ci/run; never fails the caller.
setup_printing() {
    local ppd=/usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd i
    if ! command -v cupsd > /dev/null || ! command -v lpstat > /dev/null || ! command -v lpadmin > /dev/null; then
        echo "printer.sh: no cups; reports cannot be printed"
        return 0
    fi
    if ! lpstat -r 2> /dev/null | grep -q 'is running'; then
        cupsd > /dev/null 2>&1 || true
        for i in $(seq 50); do
            lpstat -r 2> /dev/null | grep -q 'is running' && break
            sleep 0.1
        done
    fi
    if lpstat -p 2> /dev/null | grep -q '^printer '; then return 0; fi
    if [ ! -f "$ppd" ] || ! lpadmin -p PDF -E -v cups-pdf:/ -P "$ppd" > /dev/null 2>&1 ||
        ! lpadmin -d PDF > /dev/null 2>&1; then
        echo "printer.sh: could not add the PDF printer; reports cannot be printed"
        return 0
    fi
    echo "printer.sh: added the CUPS printer PDF (cups-pdf); reports print to PDF files, see Out in /etc/cups/cups-pdf.conf"
}
setup_printing
