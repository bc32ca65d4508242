# Settings of the local site; each can be overridden from the environment.
SITE_PORT=${SITE_PORT:-8080}          # nginx serves the site on 127.0.0.1:SITE_PORT
FASTCGI_PORT=${FASTCGI_PORT:-9070}    # fastcgi-mono-server4 listens on 127.0.0.1:FASTCGI_PORT
DB_NAME=labresult                      # the database and its user, as src/web.config names them
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
RUN=$ROOT/.run                         # pid files, logs and the nginx conf
export MONO_IOMAP=all
