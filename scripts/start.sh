#!/usr/bin/env bash
# Installs, builds and starts the site with its stand-ins on 127.0.0.1; Ctrl-C stops them all.
set -e
. "$(dirname "$0")/stack.sh"
start_all
echo "Sign in with a user code from the seed (U1) and open a seeded request:"
echo "  $SITE_URL/Login.aspx?ReturnUrl=%2fInsurance%2fSurgeryDetailsViewToSend.aspx%3fSlNo%3d1%26Pt_No%3dP1%26SurReqType%3dS%26Status%3dP"
echo "Mail lands in $MAIL_DIR, uploads in $FTP_ROOT. Ctrl-C stops the site."
wait
