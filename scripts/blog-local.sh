#!/usr/bin/env bash
# Installe (s'il manque), configure et démarre le blog local : WordPress de Debian sur localhost:8080,
# compte dormero / dormero. Peut être lancé plusieurs fois ; avec --neuf, le blog est vidé et
# réinstallé. Affiche l'adresse XML-RPC.
set -eu
PORT=8080
ADRESSE="http://localhost:$PORT/xmlrpc.php"

if ! dpkg -s wordpress mariadb-server php-mysql php-xml php-cli curl >/dev/null 2>&1; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends wordpress mariadb-server php-mysql php-xml php-cli curl >/dev/null
fi

mysqladmin ping >/dev/null 2>&1 || service mariadb start >/dev/null
if [ "${1:-}" = "--neuf" ]; then mysql -e "DROP DATABASE IF EXISTS dormero"; fi
mysql -e "CREATE DATABASE IF NOT EXISTS dormero; CREATE USER IF NOT EXISTS 'dormero'@'localhost' IDENTIFIED BY 'dormero'; GRANT ALL ON dormero.* TO 'dormero'@'localhost';"

cat > /etc/wordpress/config-localhost.php <<'PHP'
<?php
define('DB_NAME', 'dormero');
define('DB_USER', 'dormero');
define('DB_PASSWORD', 'dormero');
define('DB_HOST', 'localhost');
define('WP_CONTENT_DIR', '/var/lib/wordpress/wp-content');
define('DISABLE_WP_CRON', true);
define('WP_HTTP_BLOCK_EXTERNAL', true);
PHP

if ! curl -s -o /dev/null "http://localhost:$PORT/"; then
  PHP_CLI_SERVER_WORKERS=4 nohup php -S localhost:$PORT -t /usr/share/wordpress >/tmp/blog-local.log 2>&1 &
  for _ in $(seq 50); do curl -s -o /dev/null "http://localhost:$PORT/" && break; sleep 0.2; done
fi

curl -s -o /dev/null "http://localhost:$PORT/wp-admin/install.php?step=2" \
  --data-urlencode weblog_title="Blog local" --data-urlencode user_name=dormero \
  --data-urlencode admin_password=dormero --data-urlencode admin_password2=dormero \
  --data-urlencode pw_weak=1 --data-urlencode admin_email=dormero@example.com --data-urlencode blog_public=0

echo "$ADRESSE"
