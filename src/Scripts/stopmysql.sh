#!/bin/sh
# Stand-in for the site's MySQL stop program: stops the local MariaDB server.
service mariadb stop
