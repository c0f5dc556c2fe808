#!/bin/bash
# Serves src/ at http://127.0.0.1:8080/enquiry.aspx until nginx ends.
cd "$(dirname "$0")"
fastcgi-mono-server4 /applications=/:"$PWD"/src/ /socket=tcp:127.0.0.1:9000 &
nginx -p "$PWD"/ -c nginx.conf
kill $!
