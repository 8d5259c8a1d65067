#!/bin/sh
# Sends Texto.txt, the order list that Cupom writes in the folder named in ArqImp.Prn, to the
# default printer. Cupom runs it from the program's folder.
lp "$(cat ArqImp.Prn 2>/dev/null)/Texto.txt" >/dev/null
