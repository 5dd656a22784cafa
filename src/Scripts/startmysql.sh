#!/bin/sh
# Stand-in for the site's MySQL start program: starts the local MariaDB server.
service mariadb start
