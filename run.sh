#!/bin/bash
# Builds what is not built, starts the database stand-in (src's schema and stubs' sample row) and
# the FTP server (stubs/ftp with the stand-in program as the new version), lays out run/app as an
# installed copy and starts the updater there; "./run.sh test" runs the tests there instead.
# VERSAO, INSTALLED and INFO change the Versao setting, versao.log and the FTP info text.
set -e
cd "$(dirname "$0")"
for project in src stubs/SqlServer stubs/Programa tests; do dotnet build -nologo -v q -clp:"NoSummary;ErrorsOnly" "$project"; done
out=bin/Debug/net48
case ${VERSAO:=INO} in
  INO) program="Brirobex Glass" ;;
  IND) program="Brirobex Industry" ;;
  *) program=BrirobexOptimizer ;;
esac
rm -rf run && mkdir -p run/app && cp -r stubs/ftp run/ftp
cp src/$out/* stubs/versao.log run/app
sed -i "s/>INO</>$VERSAO</" run/app/PelvaLix.exe.config
cp "stubs/Programa/$out/Programa.exe" "run/app/$program.EXE"
cp "stubs/Programa/$out/Programa.exe" "run/ftp/Brirobex Glass.exe.update"
[ -z "$INSTALLED" ] || echo "$INSTALLED" > run/app/versao.log
[ -z "$INFO" ] || printf %s "$INFO" > run/ftp/info.txt
trap 'kill $(jobs -p) 2>/dev/null' EXIT
mono stubs/SqlServer/$out/SqlServer.exe src/CONFIGURACOES.sql stubs/sample.sql &
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u pelvalix -P segredo -d run/ftp 2>run/ftp.log &
sleep 2
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
if [ "$1" = test ]; then
  cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* run/app && cp tests/$out/* run/app
  xvfb-run -a mono run/app/xunit.console.exe run/app/PelvaLix.Tests.dll
else
  mono run/app/PelvaLix.exe
fi
