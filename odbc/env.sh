# Sourced by the start and test commands: points unixODBC at the project's driver and DSN files
# and creates each DSN's SQLite file from odbc/schema.sql where it is missing.
# GSGO_DATA names the data folder (default ~/GeoSyncGo/data).
odbc_dir=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export GSGO_DATA=${GSGO_DATA:-$HOME/GeoSyncGo/data}
mkdir -p "$GSGO_DATA"
for db in gsgo gsgocmcloud gsgofpcloud gsgoips; do
  [ -s "$GSGO_DATA/$db.db" ] || sqlite3 "$GSGO_DATA/$db.db" < "$odbc_dir/schema.sql"
done
cp "$odbc_dir/odbcinst.ini" "$GSGO_DATA/odbcinst.ini"
sed "s|@DATA@|$GSGO_DATA|g" "$odbc_dir/odbc.ini" > "$GSGO_DATA/odbc.ini"
export ODBCSYSINI=$GSGO_DATA ODBCINSTINI=odbcinst.ini ODBCINI=$GSGO_DATA/odbc.ini
