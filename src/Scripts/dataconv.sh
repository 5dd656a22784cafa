#!/bin/sh
# Stand-in for the site's external data converter: reloads the database's rows from database.sql.
mysql < "$(dirname "$0")/database.sql"
