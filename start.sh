#!/usr/bin/env bash
# Starts the outside parties of this machine (stubs/ and README) and then the program on this display:
# the SQL Server stand-in on 127.0.0.1:1433 (as src/Banco.txt names it), creating a fresh database
# from src/Banco/DB_Eventos.sql in ./data the first time; the printer (CUPS, PDF queue), the mail
# stand-in on localhost:2525, the CEP service stand-in as the program's http_proxy, the FTP server
# on 127.0.0.1:21 and the UniNFe stand-in. Settings files and the CFes folder missing next to the
# program are written.
# stubs/Calc on the PATH gives the program a calc (Debian's galculator).
set -e
cd "$(dirname "$0")"
for stub in SqlServer Smtp Cep UniNFe; do dotnet build stubs/$stub -v q -nologo; done
dotnet build src -v q -nologo
source stubs/prepara.sh
programa=src/bin/Debug/net48
uninfe=/tmp/UniNFe-local/11222333000181
[ -f $programa/ArqImp.Prn ] || echo "$PWD/$programa" > $programa/ArqImp.Prn
[ -f $programa/ArqNFe.Prn ] || echo "$uninfe\\Envio" > $programa/ArqNFe.Prn
[ -f $programa/ArqNFeRet.Prn ] || echo "$uninfe\\Retorno" > $programa/ArqNFeRet.Prn
[ -f $programa/ArqNFeVali.Prn ] || echo "$uninfe\\Validar" > $programa/ArqNFeVali.Prn
[ -f $programa/ArqFiscal.Txt ] || printf '%s\n' "$PWD/$programa" suporte@empresa.example BEE "" S > $programa/ArqFiscal.Txt
mkdir -p data/ftp/NFe "$uninfe/Validar" $programa/CFes
servidores=()
trap 'kill ${servidores[*]} 2>/dev/null' EXIT
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 1433 "$PWD/data" "$PWD/src/Banco/DB_Eventos.sql" & servidores+=($!)
OPENSSL_CONF="$PWD/stubs/Smtp/openssl.cnf" dotnet stubs/Smtp/bin/Debug/net10.0/Smtp.dll 2525 "$PWD/data/correio" \
  stubs/Smtp/bin/localhost.pem stubs/Smtp/bin/localhost.key & servidores+=($!)
dotnet stubs/Cep/bin/Debug/net10.0/Cep.dll 3128 stubs/Cep/ceps.txt & servidores+=($!)
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d data/ftp -u USUARIO_FTP -P SENHA_FTP 2>/dev/null & servidores+=($!)
dotnet stubs/UniNFe/bin/Debug/net10.0/UniNFe.dll $programa & servidores+=($!)
for porta in 1433 2525 3128 21; do until (exec 3<>/dev/tcp/127.0.0.1/$porta) 2>/dev/null; do sleep 1; done; done
export PATH="$PWD/stubs/Calc:$PATH" http_proxy=http://127.0.0.1:3128/
cd $programa
LANG=pt_BR.UTF-8 MONO_IOMAP=all mono PrivoVia.exe
