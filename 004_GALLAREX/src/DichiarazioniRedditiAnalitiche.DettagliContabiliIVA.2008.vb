Imports GALLAREX.CODICI_GALLAREX


Partial Public Class DichiarazioniRedditiAnalitiche

    ''' <summary>
    ''' Builds the fixed-width layout of record V by appending one InfoFieldV2 per field to
    ''' Tracciato_RECORD_V_DettagliContabiliIVA. It adds 11 header fields and then 56 repeated
    ''' groups of six fields, so 11 + 6 × 56 = 347 entries, matching the numbering in the layout
    ''' comment. The list is not cleared first, so a second call on the same list appends
    ''' another 347 entries with the same names. Every offset below is a literal rather than a
    ''' computed value. Changing a width therefore means recomputing by hand every later offset
    ''' of that kind and of every kind that follows it in the group.
    ''' </summary>
    Public Sub InizializzaTracciato_V_DettagliContabiliIVA2008()

        '01 CodiceFornitura Alfanumerico       8 Pos. 1   --------   
        '02 ProgressivoFornitura Numerico       3 Pos. 9   --------   
        '03 TipoModello Alfanumerico       1 Pos. 12   --------   
        '04 ProgressivoDichiarazione Numerico       9 Pos. 13   --------   
        '05 TipoRecord Alfanumerico       1 Pos. 22   Valori Ammessi: V 
        '06 ProgressivoInteroDichiarazione Numerico       8 Pos. 23   --------   
        '07 IdentificativoTelematicoDichiarazione Alfanumerico      25 Pos. 31   --------   
        '08 CodiceFiscaleDichiarante Alfanumerico      16 Pos. 56   --------   
        '09 TipoModello2 Alfanumerico       1 Pos. 72   Identificativo modello Valori Ammessi: 7 
        '10 ProgressivoDichiarazione2 Numerico       9 Pos. 73   --------   
        '11 TipoRecord2 Alfanumerico      1 Pos. 82   Valori Ammessi: V 
        '12 Quadro01 Alfanumerico       2 Pos. 83   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '13 Quadro02 Alfanumerico       2 Pos. 115   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '14 Quadro03 Alfanumerico       2 Pos. 147   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '15 Quadro04 Alfanumerico       2 Pos. 179   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '16 Quadro05 Alfanumerico       2 Pos. 211   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '17 Quadro06 Alfanumerico       2 Pos. 243   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '18 Quadro07 Alfanumerico       2 Pos. 275   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '19 Quadro08 Alfanumerico       2 Pos. 307   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '20 Quadro09 Alfanumerico       2 Pos. 339   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '21 Quadro10 Alfanumerico       2 Pos. 371   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '22 Quadro11 Alfanumerico       2 Pos. 403   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '23 Quadro12 Alfanumerico       2 Pos. 435   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '24 Quadro13 Alfanumerico       2 Pos. 467   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '25 Quadro14 Alfanumerico       2 Pos. 499   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '26 Quadro15 Alfanumerico       2 Pos. 531   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '27 Quadro16 Alfanumerico       2 Pos. 563   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '28 Quadro17 Alfanumerico       2 Pos. 595   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '29 Quadro18 Alfanumerico       2 Pos. 627   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '30 Quadro19 Alfanumerico       2 Pos. 659   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '31 Quadro20 Alfanumerico       2 Pos. 691   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '32 Quadro21 Alfanumerico       2 Pos. 723   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '33 Quadro22 Alfanumerico       2 Pos. 755   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '34 Quadro23 Alfanumerico       2 Pos. 787   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '35 Quadro24 Alfanumerico       2 Pos. 819   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '36 Quadro25 Alfanumerico       2 Pos. 851   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '37 Quadro26 Alfanumerico       2 Pos. 883   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '38 Quadro27 Alfanumerico       2 Pos. 915   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '39 Quadro28 Alfanumerico       2 Pos. 947   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '40 Quadro29 Alfanumerico       2 Pos. 979   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '41 Quadro30 Alfanumerico       2 Pos. 1011   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '42 Quadro31 Alfanumerico       2 Pos. 1043   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '43 Quadro32 Alfanumerico       2 Pos. 1075   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '44 Quadro33 Alfanumerico       2 Pos. 1107   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '45 Quadro34 Alfanumerico       2 Pos. 1139   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '46 Quadro35 Alfanumerico       2 Pos. 1171   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '47 Quadro36 Alfanumerico       2 Pos. 1203   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '48 Quadro37 Alfanumerico       2 Pos. 1235   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '49 Quadro38 Alfanumerico       2 Pos. 1267   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '50 Quadro39 Alfanumerico       2 Pos. 1299   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '51 Quadro40 Alfanumerico       2 Pos. 1331   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '52 Quadro41 Alfanumerico       2 Pos. 1363   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '53 Quadro42 Alfanumerico       2 Pos. 1395   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '54 Quadro43 Alfanumerico       2 Pos. 1427   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '55 Quadro44 Alfanumerico       2 Pos. 1459   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '56 Quadro45 Alfanumerico       2 Pos. 1491   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '57 Quadro46 Alfanumerico       2 Pos. 1523   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '58 Quadro47 Alfanumerico       2 Pos. 1555   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '59 Quadro48 Alfanumerico       2 Pos. 1587   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '60 Quadro49 Alfanumerico       2 Pos. 1619   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '61 Quadro50 Alfanumerico       2 Pos. 1651   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '62 Quadro51 Alfanumerico       2 Pos. 1683   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '63 Quadro52 Alfanumerico       2 Pos. 1715   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '64 Quadro53 Alfanumerico       2 Pos. 1747   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '65 Quadro54 Alfanumerico       2 Pos. 1779   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '66 Quadro55 Alfanumerico       2 Pos. 1811   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '67 Quadro56 Alfanumerico       2 Pos. 1843   Quadro della dichiarazione cui si riferiscono i rigi VO   
        '68 Riga01 Alfanumerico       3 Pos. 85   Riga del quadro cui si riferiscono i valori contabili  VO   
        '69 Riga02 Alfanumerico       3 Pos. 117   Riga del quadro cui si riferiscono i valori contabili  VO   
        '70 Riga03 Alfanumerico       3 Pos. 149   Riga del quadro cui si riferiscono i valori contabili  VO   
        '71 Riga04 Alfanumerico       3 Pos. 181   Riga del quadro cui si riferiscono i valori contabili  VO   
        '72 Riga05 Alfanumerico       3 Pos. 213   Riga del quadro cui si riferiscono i valori contabili  VO   
        '73 Riga06 Alfanumerico       3 Pos. 245   Riga del quadro cui si riferiscono i valori contabili  VO   
        '74 Riga07 Alfanumerico       3 Pos. 277   Riga del quadro cui si riferiscono i valori contabili  VO   
        '75 Riga08 Alfanumerico       3 Pos. 309   Riga del quadro cui si riferiscono i valori contabili  VO   
        '76 Riga09 Alfanumerico       3 Pos. 341   Riga del quadro cui si riferiscono i valori contabili  VO   
        '77 Riga10 Alfanumerico       3 Pos. 373   Riga del quadro cui si riferiscono i valori contabili  VO   
        '78 Riga11 Alfanumerico       3 Pos. 405   Riga del quadro cui si riferiscono i valori contabili  VO   
        '79 Riga12 Alfanumerico       3 Pos. 437   Riga del quadro cui si riferiscono i valori contabili  VO   
        '80 Riga13 Alfanumerico       3 Pos. 469   Riga del quadro cui si riferiscono i valori contabili  VO   
        '81 Riga14 Alfanumerico       3 Pos. 501   Riga del quadro cui si riferiscono i valori contabili  VO   
        '82 Riga15 Alfanumerico       3 Pos. 533   Riga del quadro cui si riferiscono i valori contabili  VO   
        '83 Riga16 Alfanumerico       3 Pos. 565   Riga del quadro cui si riferiscono i valori contabili  VO   
        '84 Riga17 Alfanumerico       3 Pos. 597   Riga del quadro cui si riferiscono i valori contabili  VO   
        '85 Riga18 Alfanumerico       3 Pos. 629   Riga del quadro cui si riferiscono i valori contabili  VO   
        '86 Riga19 Alfanumerico       3 Pos. 661   Riga del quadro cui si riferiscono i valori contabili  VO   
        '87 Riga20 Alfanumerico       3 Pos. 693   Riga del quadro cui si riferiscono i valori contabili  VO   
        '88 Riga21 Alfanumerico       3 Pos. 725   Riga del quadro cui si riferiscono i valori contabili  VO   
        '89 Riga22 Alfanumerico       3 Pos. 757   Riga del quadro cui si riferiscono i valori contabili  VO   
        '90 Riga23 Alfanumerico       3 Pos. 789   Riga del quadro cui si riferiscono i valori contabili  VO   
        '91 Riga24 Alfanumerico       3 Pos. 821   Riga del quadro cui si riferiscono i valori contabili  VO   
        '92 Riga25 Alfanumerico       3 Pos. 853   Riga del quadro cui si riferiscono i valori contabili  VO   
        '93 Riga26 Alfanumerico       3 Pos. 885   Riga del quadro cui si riferiscono i valori contabili  VO   
        '94 Riga27 Alfanumerico       3 Pos. 917   Riga del quadro cui si riferiscono i valori contabili  VO   
        '95 Riga28 Alfanumerico       3 Pos. 949   Riga del quadro cui si riferiscono i valori contabili  VO   
        '96 Riga29 Alfanumerico       3 Pos. 981   Riga del quadro cui si riferiscono i valori contabili  VO   
        '97 Riga30 Alfanumerico       3 Pos. 1013   Riga del quadro cui si riferiscono i valori contabili  VO   
        '98 Riga31 Alfanumerico       3 Pos. 1045   Riga del quadro cui si riferiscono i valori contabili  VO   
        '99 Riga32 Alfanumerico       3 Pos. 1077   Riga del quadro cui si riferiscono i valori contabili  VO   
        '100 Riga33 Alfanumerico       3 Pos. 1109   Riga del quadro cui si riferiscono i valori contabili  VO   
        '101 Riga34 Alfanumerico       3 Pos. 1141   Riga del quadro cui si riferiscono i valori contabili  VO   
        '102 Riga35 Alfanumerico       3 Pos. 1173   Riga del quadro cui si riferiscono i valori contabili  VO   
        '103 Riga36 Alfanumerico       3 Pos. 1205   Riga del quadro cui si riferiscono i valori contabili  VO   
        '104 Riga37 Alfanumerico       3 Pos. 1237   Riga del quadro cui si riferiscono i valori contabili  VO   
        '105 Riga38 Alfanumerico       3 Pos. 1269   Riga del quadro cui si riferiscono i valori contabili  VO   
        '106 Riga39 Alfanumerico       3 Pos. 1301   Riga del quadro cui si riferiscono i valori contabili  VO   
        '107 Riga40 Alfanumerico       3 Pos. 1333   Riga del quadro cui si riferiscono i valori contabili  VO   
        '108 Riga41 Alfanumerico       3 Pos. 1365   Riga del quadro cui si riferiscono i valori contabili  VO   
        '109 Riga42 Alfanumerico       3 Pos. 1397   Riga del quadro cui si riferiscono i valori contabili  VO   
        '110 Riga43 Alfanumerico       3 Pos. 1429   Riga del quadro cui si riferiscono i valori contabili  VO   
        '111 Riga44 Alfanumerico       3 Pos. 1461   Riga del quadro cui si riferiscono i valori contabili  VO   
        '112 Riga45 Alfanumerico       3 Pos. 1493   Riga del quadro cui si riferiscono i valori contabili  VO   
        '113 Riga46 Alfanumerico       3 Pos. 1525   Riga del quadro cui si riferiscono i valori contabili  VO   
        '114 Riga47 Alfanumerico       3 Pos. 1557   Riga del quadro cui si riferiscono i valori contabili  VO   
        '115 Riga48 Alfanumerico       3 Pos. 1589   Riga del quadro cui si riferiscono i valori contabili  VO   
        '116 Riga49 Alfanumerico       3 Pos. 1621   Riga del quadro cui si riferiscono i valori contabili  VO   
        '117 Riga50 Alfanumerico       3 Pos. 1653   Riga del quadro cui si riferiscono i valori contabili  VO   
        '118 Riga51 Alfanumerico       3 Pos. 1685   Riga del quadro cui si riferiscono i valori contabili  VO   
        '119 Riga52 Alfanumerico       3 Pos. 1717   Riga del quadro cui si riferiscono i valori contabili  VO   
        '120 Riga53 Alfanumerico       3 Pos. 1749   Riga del quadro cui si riferiscono i valori contabili  VO   
        '121 Riga54 Alfanumerico       3 Pos. 1781   Riga del quadro cui si riferiscono i valori contabili  VO   
        '122 Riga55 Alfanumerico       3 Pos. 1813   Riga del quadro cui si riferiscono i valori contabili  VO   
        '123 Riga56 Alfanumerico       3 Pos. 1845   Riga del quadro cui si riferiscono i valori contabili  VO   
        '124 Colonna01 Alfanumerico       3 Pos. 88   Colonna nella riga che identifica il valore contabile  VO   
        '125 Colonna02 Alfanumerico       3 Pos. 120   Colonna nella riga che identifica il valore contabile  VO   
        '126 Colonna03 Alfanumerico       3 Pos. 152   Colonna nella riga che identifica il valore contabile  VO   
        '127 Colonna04 Alfanumerico       3 Pos. 184   Colonna nella riga che identifica il valore contabile  VO   
        '128 Colonna05 Alfanumerico       3 Pos. 216   Colonna nella riga che identifica il valore contabile  VO   
        '129 Colonna06 Alfanumerico       3 Pos. 248   Colonna nella riga che identifica il valore contabile  VO   
        '130 Colonna07 Alfanumerico       3 Pos. 280   Colonna nella riga che identifica il valore contabile  VO   
        '131 Colonna08 Alfanumerico       3 Pos. 312   Colonna nella riga che identifica il valore contabile  VO   
        '132 Colonna09 Alfanumerico       3 Pos. 344   Colonna nella riga che identifica il valore contabile  VO   
        '133 Colonna10 Alfanumerico       3 Pos. 376   Colonna nella riga che identifica il valore contabile  VO   
        '134 Colonna11 Alfanumerico       3 Pos. 408   Colonna nella riga che identifica il valore contabile  VO   
        '135 Colonna12 Alfanumerico       3 Pos. 440   Colonna nella riga che identifica il valore contabile  VO   
        '136 Colonna13 Alfanumerico       3 Pos. 472   Colonna nella riga che identifica il valore contabile  VO   
        '137 Colonna14 Alfanumerico       3 Pos. 504   Colonna nella riga che identifica il valore contabile  VO   
        '138 Colonna15 Alfanumerico       3 Pos. 536   Colonna nella riga che identifica il valore contabile  VO   
        '139 Colonna16 Alfanumerico       3 Pos. 568   Colonna nella riga che identifica il valore contabile  VO   
        '140 Colonna17 Alfanumerico       3 Pos. 600   Colonna nella riga che identifica il valore contabile  VO   
        '141 Colonna18 Alfanumerico       3 Pos. 632   Colonna nella riga che identifica il valore contabile  VO   
        '142 Colonna19 Alfanumerico       3 Pos. 664   Colonna nella riga che identifica il valore contabile  VO   
        '143 Colonna20 Alfanumerico       3 Pos. 696   Colonna nella riga che identifica il valore contabile  VO   
        '144 Colonna21 Alfanumerico       3 Pos. 728   Colonna nella riga che identifica il valore contabile  VO   
        '145 Colonna22 Alfanumerico       3 Pos. 760   Colonna nella riga che identifica il valore contabile  VO   
        '146 Colonna23 Alfanumerico       3 Pos. 792   Colonna nella riga che identifica il valore contabile  VO   
        '147 Colonna24 Alfanumerico       3 Pos. 824   Colonna nella riga che identifica il valore contabile  VO   
        '148 Colonna25 Alfanumerico       3 Pos. 856   Colonna nella riga che identifica il valore contabile  VO   
        '149 Colonna26 Alfanumerico       3 Pos. 888   Colonna nella riga che identifica il valore contabile  VO   
        '150 Colonna27 Alfanumerico       3 Pos. 920   Colonna nella riga che identifica il valore contabile  VO   
        '151 Colonna28 Alfanumerico       3 Pos. 952   Colonna nella riga che identifica il valore contabile  VO   
        '152 Colonna29 Alfanumerico       3 Pos. 984   Colonna nella riga che identifica il valore contabile  VO   
        '153 Colonna30 Alfanumerico       3 Pos. 1016   Colonna nella riga che identifica il valore contabile  VO   
        '154 Colonna31 Alfanumerico       3 Pos. 1048   Colonna nella riga che identifica il valore contabile  VO   
        '155 Colonna32 Alfanumerico       3 Pos. 1080   Colonna nella riga che identifica il valore contabile  VO   
        '156 Colonna33 Alfanumerico       3 Pos. 1112   Colonna nella riga che identifica il valore contabile  VO   
        '157 Colonna34 Alfanumerico       3 Pos. 1144   Colonna nella riga che identifica il valore contabile  VO   
        '158 Colonna35 Alfanumerico       3 Pos. 1176   Colonna nella riga che identifica il valore contabile  VO   
        '159 Colonna36 Alfanumerico       3 Pos. 1208   Colonna nella riga che identifica il valore contabile  VO   
        '160 Colonna37 Alfanumerico       3 Pos. 1240   Colonna nella riga che identifica il valore contabile  VO   
        '161 Colonna38 Alfanumerico       3 Pos. 1272   Colonna nella riga che identifica il valore contabile  VO   
        '162 Colonna39 Alfanumerico       3 Pos. 1304   Colonna nella riga che identifica il valore contabile  VO   
        '163 Colonna40 Alfanumerico       3 Pos. 1336   Colonna nella riga che identifica il valore contabile  VO   
        '164 Colonna41 Alfanumerico       3 Pos. 1368   Colonna nella riga che identifica il valore contabile  VO   
        '165 Colonna42 Alfanumerico       3 Pos. 1400   Colonna nella riga che identifica il valore contabile  VO   
        '166 Colonna43 Alfanumerico       3 Pos. 1432   Colonna nella riga che identifica il valore contabile  VO   
        '167 Colonna44 Alfanumerico       3 Pos. 1464   Colonna nella riga che identifica il valore contabile  VO   
        '168 Colonna45 Alfanumerico       3 Pos. 1496   Colonna nella riga che identifica il valore contabile  VO   
        '169 Colonna46 Alfanumerico       3 Pos. 1528   Colonna nella riga che identifica il valore contabile  VO   
        '170 Colonna47 Alfanumerico       3 Pos. 1560   Colonna nella riga che identifica il valore contabile  VO   
        '171 Colonna48 Alfanumerico       3 Pos. 1592   Colonna nella riga che identifica il valore contabile  VO   
        '172 Colonna49 Alfanumerico       3 Pos. 1624   Colonna nella riga che identifica il valore contabile  VO   
        '173 Colonna50 Alfanumerico       3 Pos. 1656   Colonna nella riga che identifica il valore contabile  VO   
        '174 Colonna51 Alfanumerico       3 Pos. 1688   Colonna nella riga che identifica il valore contabile  VO   
        '175 Colonna52 Alfanumerico       3 Pos. 1720   Colonna nella riga che identifica il valore contabile  VO   
        '176 Colonna53 Alfanumerico       3 Pos. 1752   Colonna nella riga che identifica il valore contabile  VO   
        '177 Colonna54 Alfanumerico       3 Pos. 1784   Colonna nella riga che identifica il valore contabile  VO   
        '178 Colonna55 Alfanumerico       3 Pos. 1816   Colonna nella riga che identifica il valore contabile  VO   
        '179 Colonna56 Alfanumerico       3 Pos. 1848   Colonna nella riga che identifica il valore contabile  VO   
        '180 Modulo01 Numerico         5 Pos. 91   Modulo in addizione alla colonna  VO   
        '181 Modulo02 Numerico         5 Pos. 123   Modulo in addizione alla colonna  VO   
        '182 Modulo03 Numerico         5 Pos. 155   Modulo in addizione alla colonna  VO   
        '183 Modulo04 Numerico         5 Pos. 187   Modulo in addizione alla colonna  VO   
        '184 Modulo05 Numerico         5 Pos. 219   Modulo in addizione alla colonna  VO   
        '185 Modulo06 Numerico         5 Pos. 251   Modulo in addizione alla colonna  VO   
        '186 Modulo07 Numerico         5 Pos. 283   Modulo in addizione alla colonna  VO   
        '187 Modulo08 Numerico         5 Pos. 315   Modulo in addizione alla colonna  VO   
        '188 Modulo09 Numerico         5 Pos. 347   Modulo in addizione alla colonna  VO   
        '189 Modulo10 Numerico         5 Pos. 379   Modulo in addizione alla colonna  VO   
        '190 Modulo11 Numerico         5 Pos. 411   Modulo in addizione alla colonna  VO   
        '191 Modulo12 Numerico         5 Pos. 443   Modulo in addizione alla colonna  VO   
        '192 Modulo13 Numerico         5 Pos. 475   Modulo in addizione alla colonna  VO   
        '193 Modulo14 Numerico         5 Pos. 507   Modulo in addizione alla colonna  VO   
        '194 Modulo15 Numerico         5 Pos. 539   Modulo in addizione alla colonna  VO   
        '195 Modulo16 Numerico         5 Pos. 571   Modulo in addizione alla colonna  VO   
        '196 Modulo17 Numerico         5 Pos. 603   Modulo in addizione alla colonna  VO   
        '197 Modulo18 Numerico         5 Pos. 635   Modulo in addizione alla colonna  VO   
        '198 Modulo19 Numerico         5 Pos. 667   Modulo in addizione alla colonna  VO   
        '199 Modulo20 Numerico         5 Pos. 699   Modulo in addizione alla colonna  VO   
        '200 Modulo21 Numerico         5 Pos. 731   Modulo in addizione alla colonna  VO   
        '201 Modulo22 Numerico         5 Pos. 763   Modulo in addizione alla colonna  VO   
        '202 Modulo23 Numerico         5 Pos. 795   Modulo in addizione alla colonna  VO   
        '203 Modulo24 Numerico         5 Pos. 827   Modulo in addizione alla colonna  VO   
        '204 Modulo25 Numerico         5 Pos. 859   Modulo in addizione alla colonna  VO   
        '205 Modulo26 Numerico         5 Pos. 891   Modulo in addizione alla colonna  VO   
        '206 Modulo27 Numerico         5 Pos. 923   Modulo in addizione alla colonna  VO   
        '207 Modulo28 Numerico         5 Pos. 955   Modulo in addizione alla colonna  VO   
        '208 Modulo29 Numerico         5 Pos. 987   Modulo in addizione alla colonna  VO   
        '209 Modulo30 Numerico         5 Pos. 1019   Modulo in addizione alla colonna  VO   
        '210 Modulo31 Numerico         5 Pos. 1051   Modulo in addizione alla colonna  VO   
        '211 Modulo32 Numerico         5 Pos. 1083   Modulo in addizione alla colonna  VO   
        '212 Modulo33 Numerico         5 Pos. 1115   Modulo in addizione alla colonna  VO   
        '213 Modulo34 Numerico         5 Pos. 1147   Modulo in addizione alla colonna  VO   
        '214 Modulo35 Numerico         5 Pos. 1179   Modulo in addizione alla colonna  VO   
        '215 Modulo36 Numerico         5 Pos. 1211   Modulo in addizione alla colonna  VO   
        '216 Modulo37 Numerico         5 Pos. 1243   Modulo in addizione alla colonna  VO   
        '217 Modulo38 Numerico         5 Pos. 1275   Modulo in addizione alla colonna  VO   
        '218 Modulo39 Numerico         5 Pos. 1307   Modulo in addizione alla colonna  VO   
        '219 Modulo40 Numerico         5 Pos. 1339   Modulo in addizione alla colonna  VO   
        '220 Modulo41 Numerico         5 Pos. 1371   Modulo in addizione alla colonna  VO   
        '221 Modulo42 Numerico         5 Pos. 1403   Modulo in addizione alla colonna  VO   
        '222 Modulo43 Numerico         5 Pos. 1435   Modulo in addizione alla colonna  VO   
        '223 Modulo44 Numerico         5 Pos. 1467   Modulo in addizione alla colonna  VO   
        '224 Modulo45 Numerico         5 Pos. 1499   Modulo in addizione alla colonna  VO   
        '225 Modulo46 Numerico         5 Pos. 1531   Modulo in addizione alla colonna  VO   
        '226 Modulo47 Numerico         5 Pos. 1563   Modulo in addizione alla colonna  VO   
        '227 Modulo48 Numerico         5 Pos. 1595   Modulo in addizione alla colonna  VO   
        '228 Modulo49 Numerico         5 Pos. 1627   Modulo in addizione alla colonna  VO   
        '229 Modulo50 Numerico         5 Pos. 1659   Modulo in addizione alla colonna  VO   
        '230 Modulo51 Numerico         5 Pos. 1691   Modulo in addizione alla colonna  VO   
        '231 Modulo52 Numerico         5 Pos. 1723   Modulo in addizione alla colonna  VO   
        '232 Modulo53 Numerico         5 Pos. 1755   Modulo in addizione alla colonna  VO   
        '233 Modulo54 Numerico         5 Pos. 1787   Modulo in addizione alla colonna  VO   
        '234 Modulo55 Numerico         5 Pos. 1819   Modulo in addizione alla colonna  VO   
        '235 Modulo56 Numerico         5 Pos. 1851   Modulo in addizione alla colonna  VO   
        '236 TipoDato01 Alfanumerico       1 Pos. 96   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '237 TipoDato02 Alfanumerico       1 Pos. 128   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '238 TipoDato03 Alfanumerico       1 Pos. 160   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '239 TipoDato04 Alfanumerico       1 Pos. 192   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '240 TipoDato05 Alfanumerico       1 Pos. 224   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '241 TipoDato06 Alfanumerico       1 Pos. 256   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '242 TipoDato07 Alfanumerico       1 Pos. 288   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '243 TipoDato08 Alfanumerico       1 Pos. 320   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '244 TipoDato09 Alfanumerico       1 Pos. 352   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '245 TipoDato10 Alfanumerico       1 Pos. 384   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '246 TipoDato11 Alfanumerico       1 Pos. 416   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '247 TipoDato12 Alfanumerico       1 Pos. 448   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '248 TipoDato13 Alfanumerico       1 Pos. 480   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '249 TipoDato14 Alfanumerico       1 Pos. 512   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '250 TipoDato15 Alfanumerico       1 Pos. 544   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '251 TipoDato16 Alfanumerico       1 Pos. 576   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '252 TipoDato17 Alfanumerico       1 Pos. 608   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '253 TipoDato18 Alfanumerico       1 Pos. 640   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '254 TipoDato19 Alfanumerico       1 Pos. 672   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '255 TipoDato20 Alfanumerico       1 Pos. 704   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '256 TipoDato21 Alfanumerico       1 Pos. 736   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '257 TipoDato22 Alfanumerico       1 Pos. 768   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '258 TipoDato23 Alfanumerico       1 Pos. 800   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '259 TipoDato24 Alfanumerico       1 Pos. 832   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '260 TipoDato25 Alfanumerico       1 Pos. 864   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '261 TipoDato26 Alfanumerico       1 Pos. 896   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '262 TipoDato27 Alfanumerico       1 Pos. 928   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '263 TipoDato28 Alfanumerico       1 Pos. 960   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '264 TipoDato29 Alfanumerico       1 Pos. 992   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '265 TipoDato30 Alfanumerico       1 Pos. 1024   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '266 TipoDato31 Alfanumerico       1 Pos. 1056   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '267 TipoDato32 Alfanumerico       1 Pos. 1088   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '268 TipoDato33 Alfanumerico       1 Pos. 1120   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '269 TipoDato34 Alfanumerico       1 Pos. 1152   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '270 TipoDato35 Alfanumerico       1 Pos. 1184   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '271 TipoDato36 Alfanumerico       1 Pos. 1216   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '272 TipoDato37 Alfanumerico       1 Pos. 1248   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '273 TipoDato38 Alfanumerico       1 Pos. 1280   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '274 TipoDato39 Alfanumerico       1 Pos. 1312   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '275 TipoDato40 Alfanumerico       1 Pos. 1344   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '276 TipoDato41 Alfanumerico       1 Pos. 1376   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '277 TipoDato42 Alfanumerico       1 Pos. 1408   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '278 TipoDato43 Alfanumerico       1 Pos. 1440   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '279 TipoDato44 Alfanumerico       1 Pos. 1472   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '280 TipoDato45 Alfanumerico       1 Pos. 1504   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '281 TipoDato46 Alfanumerico       1 Pos. 1536   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '282 TipoDato47 Alfanumerico       1 Pos. 1568   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '283 TipoDato48 Alfanumerico       1 Pos. 1600   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '284 TipoDato49 Alfanumerico       1 Pos. 1632   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '285 TipoDato50 Alfanumerico       1 Pos. 1664   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '286 TipoDato51 Alfanumerico       1 Pos. 1696   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '287 TipoDato52 Alfanumerico       1 Pos. 1728   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '288 TipoDato53 Alfanumerico       1 Pos. 1760   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '289 TipoDato54 Alfanumerico       1 Pos. 1792   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '290 TipoDato55 Alfanumerico       1 Pos. 1824   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '291 TipoDato56 Alfanumerico       1 Pos. 1856   Tipo di dato da inserire nella colonna Valori ammessi: 5; 
        '292 ValoreContabile01 Alfanumerico      18 Pos. 97   Valore da inserire nella colonna  VO   
        '293 ValoreContabile02 Alfanumerico      18 Pos. 129   Valore da inserire nella colonna  VO   
        '294 ValoreContabile03 Alfanumerico      18 Pos. 161   Valore da inserire nella colonna  VO   
        '295 ValoreContabile04 Alfanumerico      18 Pos. 193   Valore da inserire nella colonna  VO   
        '296 ValoreContabile05 Alfanumerico      18 Pos. 225   Valore da inserire nella colonna  VO   
        '297 ValoreContabile06 Alfanumerico      18 Pos. 257   Valore da inserire nella colonna  VO   
        '298 ValoreContabile07 Alfanumerico      18 Pos. 289   Valore da inserire nella colonna  VO   
        '299 ValoreContabile08 Alfanumerico      18 Pos. 321   Valore da inserire nella colonna  VO   
        '300 ValoreContabile09 Alfanumerico      18 Pos. 353   Valore da inserire nella colonna  VO   
        '301 ValoreContabile10 Alfanumerico      18 Pos. 385   Valore da inserire nella colonna  VO   
        '302 ValoreContabile11 Alfanumerico      18 Pos. 417   Valore da inserire nella colonna  VO   
        '303 ValoreContabile12 Alfanumerico      18 Pos. 449   Valore da inserire nella colonna  VO   
        '304 ValoreContabile13 Alfanumerico      18 Pos. 481   Valore da inserire nella colonna  VO   
        '305 ValoreContabile14 Alfanumerico      18 Pos. 513   Valore da inserire nella colonna  VO   
        '306 ValoreContabile15 Alfanumerico      18 Pos. 545   Valore da inserire nella colonna  VO   
        '307 ValoreContabile16 Alfanumerico      18 Pos. 577   Valore da inserire nella colonna  VO   
        '308 ValoreContabile17 Alfanumerico      18 Pos. 609   Valore da inserire nella colonna  VO   
        '309 ValoreContabile18 Alfanumerico      18 Pos. 641   Valore da inserire nella colonna  VO   
        '310 ValoreContabile19 Alfanumerico      18 Pos. 673   Valore da inserire nella colonna  VO   
        '311 ValoreContabile20 Alfanumerico      18 Pos. 705   Valore da inserire nella colonna  VO   
        '312 ValoreContabile21 Alfanumerico      18 Pos. 737   Valore da inserire nella colonna  VO   
        '313 ValoreContabile22 Alfanumerico      18 Pos. 769   Valore da inserire nella colonna  VO   
        '314 ValoreContabile23 Alfanumerico      18 Pos. 801   Valore da inserire nella colonna  VO   
        '315 ValoreContabile24 Alfanumerico      18 Pos. 833   Valore da inserire nella colonna  VO   
        '316 ValoreContabile25 Alfanumerico      18 Pos. 865   Valore da inserire nella colonna  VO   
        '317 ValoreContabile26 Alfanumerico      18 Pos. 897   Valore da inserire nella colonna  VO   
        '318 ValoreContabile27 Alfanumerico      18 Pos. 929   Valore da inserire nella colonna  VO   
        '319 ValoreContabile28 Alfanumerico      18 Pos. 961   Valore da inserire nella colonna  VO   
        '320 ValoreContabile29 Alfanumerico      18 Pos. 993   Valore da inserire nella colonna  VO   
        '321 ValoreContabile30 Alfanumerico      18 Pos. 1025   Valore da inserire nella colonna  VO   
        '322 ValoreContabile31 Alfanumerico      18 Pos. 1057   Valore da inserire nella colonna  VO   
        '323 ValoreContabile32 Alfanumerico      18 Pos. 1089   Valore da inserire nella colonna  VO   
        '324 ValoreContabile33 Alfanumerico      18 Pos. 1121   Valore da inserire nella colonna  VO   
        '325 ValoreContabile34 Alfanumerico      18 Pos. 1153   Valore da inserire nella colonna  VO   
        '326 ValoreContabile35 Alfanumerico      18 Pos. 1185   Valore da inserire nella colonna  VO   
        '327 ValoreContabile36 Alfanumerico      18 Pos. 1217   Valore da inserire nella colonna  VO   
        '328 ValoreContabile37 Alfanumerico      18 Pos. 1249   Valore da inserire nella colonna  VO   
        '329 ValoreContabile38 Alfanumerico      18 Pos. 1281   Valore da inserire nella colonna  VO   
        '330 ValoreContabile39 Alfanumerico      18 Pos. 1313   Valore da inserire nella colonna  VO   
        '331 ValoreContabile40 Alfanumerico      18 Pos. 1345   Valore da inserire nella colonna  VO   
        '332 ValoreContabile41 Alfanumerico      18 Pos. 1377   Valore da inserire nella colonna  VO   
        '333 ValoreContabile42 Alfanumerico      18 Pos. 1409   Valore da inserire nella colonna  VO   
        '334 ValoreContabile43 Alfanumerico      18 Pos. 1441   Valore da inserire nella colonna  VO   
        '335 ValoreContabile44 Alfanumerico      18 Pos. 1473   Valore da inserire nella colonna  VO   
        '336 ValoreContabile45 Alfanumerico      18 Pos. 1505   Valore da inserire nella colonna  VO   
        '337 ValoreContabile46 Alfanumerico      18 Pos. 1537   Valore da inserire nella colonna  VO   
        '338 ValoreContabile47 Alfanumerico      18 Pos. 1569   Valore da inserire nella colonna  VO   
        '339 ValoreContabile48 Alfanumerico      18 Pos. 1601   Valore da inserire nella colonna  VO   
        '340 ValoreContabile49 Alfanumerico      18 Pos. 1633   Valore da inserire nella colonna  VO   
        '341 ValoreContabile50 Alfanumerico      18 Pos. 1665   Valore da inserire nella colonna  VO   
        '342 ValoreContabile51 Alfanumerico      18 Pos. 1697   Valore da inserire nella colonna  VO   
        '343 ValoreContabile52 Alfanumerico      18 Pos. 1729   Valore da inserire nella colonna  VO   
        '344 ValoreContabile53 Alfanumerico      18 Pos. 1761   Valore da inserire nella colonna  VO   
        '345 ValoreContabile54 Alfanumerico      18 Pos. 1793   Valore da inserire nella colonna  VO   
        '346 ValoreContabile55 Alfanumerico      18 Pos. 1825   Valore da inserire nella colonna  VO   
        '347 ValoreContabile56 Alfanumerico      18 Pos. 1857   Valore da inserire nella colonna  VO   


        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("CodiceFornitura", InfoFieldV2.Tipo.Alfanumerico, 0, 8, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Offsets here are 0-based, while the layout above counts positions from 1, so offset
        ' = Pos − 1. For example, ProgressivoFornitura is Pos. 9 and offset 8. That is
        ' directly after CodiceFornitura, which occupies offsets 0–7 (8 characters). The
        ' header fields are contiguous, with no gaps or overlaps from offset 0 through offset
        ' 81.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoFornitura", InfoFieldV2.Tipo.Numerico, 8, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' TipoModello is a single character at offset 11 (Pos. 12). It fills the gap between
        ' ProgressivoFornitura (offsets 8–10) and ProgressivoDichiarazione.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoModello", InfoFieldV2.Tipo.Alfanumerico, 11, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' This field covers offsets 12–20 (9 digits), which leaves exactly one character,
        ' offset 21, for TipoRecord.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoDichiarazione", InfoFieldV2.Tipo.Numerico, 12, 9, True, Nothing, "", Nothing, "", True, "", Nothing)) 'Progressivo Generale
        ' The start comes from INDICE_CARETTERE_ID_TRACCIATO rather than a literal. The layout
        ' puts TipoRecord at Pos. 22, and it is the only character between
        ' ProgressivoDichiarazione (ending at 20) and ProgressivoInteroDichiarazione (starting
        ' at 22). So the constant has to resolve to offset 21 for the header to stay
        ' contiguous. Per the layout the only admitted value is V.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoRecord", InfoFieldV2.Tipo.Alfanumerico, INDICE_CARETTERE_ID_TRACCIATO, 1, True, Nothing, "", Nothing, "", True, "", Nothing)) 'Id del tipo record
        ' This field covers offsets 22–29 (Pos. 23, 8 digits). The next field starts at 30.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoInteroDichiarazione", InfoFieldV2.Tipo.Numerico, 22, 8, True, Nothing, "", Nothing, "", True, "", Nothing)) 'Progressivo POS
        ' This is the widest header field, covering offsets 30–54 (Pos. 31, 25 characters).
        ' CodiceFiscaleDichiarante follows at 55.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("IdentificativoTelematicoDichiarazione", InfoFieldV2.Tipo.Alfanumerico, 30, 25, True, Nothing, "", Nothing, "", True, "", Nothing)) 'id tel dichiarazione
        ' Covers offsets 55–70 (Pos. 56, 16 characters). This is the only field in the record
        ' whose fifth constructor argument is False. Every other header and group field passes
        ' True.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("CodiceFiscaleDichiarante", InfoFieldV2.Tipo.Alfanumerico, 55, 16, False, Nothing, "", Nothing, "", True, "", Nothing))
        ' Offset 71 (Pos. 72) starts a second copy of the model, progressive and record-type
        ' triple, placed after the fiscal code. Per the layout its admitted value is 7, a
        ' constraint the first TipoModello entry does not state.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoModello2", InfoFieldV2.Tipo.Alfanumerico, 71, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Covers offsets 72–80 (Pos. 73). It has the same 9-digit Numerico width as
        ' ProgressivoDichiarazione at offset 12.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ProgressivoDichiarazione2", InfoFieldV2.Tipo.Numerico, 72, 9, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Offset 81 (Pos. 82) is the last header character, and per the layout it admits only
        ' V, like TipoRecord. The repeated groups begin immediately at offset 82.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoRecord2", InfoFieldV2.Tipo.Alfanumerico, 81, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Each of the 56 groups is 32 characters wide: Quadro 2 + Riga 3 + Colonna 3 + Modulo
        ' 5 + TipoDato 1 + ValoreContabile 18 = 32. Group n therefore starts at 82 + 32 × (n −
        ' 1). Entries are appended by kind (all 56 Quadro, then all 56 Riga, and so on), not
        ' in offset order. For example, the entry after Quadro01 (offset 82) in the list is
        ' Quadro02 (offset 114), while Riga01 sits at 84.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro01", InfoFieldV2.Tipo.Alfanumerico, 82, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' 82 + 32 = 114, Pos. 115 in the layout. Group 1's fields occupy offsets 82–113 in
        ' between.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro02", InfoFieldV2.Tipo.Alfanumerico, 114, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro03", InfoFieldV2.Tipo.Alfanumerico, 146, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro04", InfoFieldV2.Tipo.Alfanumerico, 178, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro05", InfoFieldV2.Tipo.Alfanumerico, 210, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro06", InfoFieldV2.Tipo.Alfanumerico, 242, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro07", InfoFieldV2.Tipo.Alfanumerico, 274, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro08", InfoFieldV2.Tipo.Alfanumerico, 306, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 9: 82 + 32 × 8 = 338, which is Pos. 339.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro09", InfoFieldV2.Tipo.Alfanumerico, 338, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro10", InfoFieldV2.Tipo.Alfanumerico, 370, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro11", InfoFieldV2.Tipo.Alfanumerico, 402, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro12", InfoFieldV2.Tipo.Alfanumerico, 434, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro13", InfoFieldV2.Tipo.Alfanumerico, 466, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro14", InfoFieldV2.Tipo.Alfanumerico, 498, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro15", InfoFieldV2.Tipo.Alfanumerico, 530, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro16", InfoFieldV2.Tipo.Alfanumerico, 562, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro17", InfoFieldV2.Tipo.Alfanumerico, 594, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro18", InfoFieldV2.Tipo.Alfanumerico, 626, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 19: 82 + 32 × 18 = 658, which is Pos. 659.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro19", InfoFieldV2.Tipo.Alfanumerico, 658, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro20", InfoFieldV2.Tipo.Alfanumerico, 690, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro21", InfoFieldV2.Tipo.Alfanumerico, 722, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro22", InfoFieldV2.Tipo.Alfanumerico, 754, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro23", InfoFieldV2.Tipo.Alfanumerico, 786, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro24", InfoFieldV2.Tipo.Alfanumerico, 818, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro25", InfoFieldV2.Tipo.Alfanumerico, 850, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro26", InfoFieldV2.Tipo.Alfanumerico, 882, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro27", InfoFieldV2.Tipo.Alfanumerico, 914, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro28", InfoFieldV2.Tipo.Alfanumerico, 946, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro29", InfoFieldV2.Tipo.Alfanumerico, 978, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 82 + 32 × 29 = 1010. This is the first Quadro offset past 1000; its layout
        ' Pos. is 1011.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro30", InfoFieldV2.Tipo.Alfanumerico, 1010, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro31", InfoFieldV2.Tipo.Alfanumerico, 1042, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro32", InfoFieldV2.Tipo.Alfanumerico, 1074, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro33", InfoFieldV2.Tipo.Alfanumerico, 1106, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro34", InfoFieldV2.Tipo.Alfanumerico, 1138, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro35", InfoFieldV2.Tipo.Alfanumerico, 1170, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro36", InfoFieldV2.Tipo.Alfanumerico, 1202, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro37", InfoFieldV2.Tipo.Alfanumerico, 1234, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro38", InfoFieldV2.Tipo.Alfanumerico, 1266, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro39", InfoFieldV2.Tipo.Alfanumerico, 1298, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 40: 82 + 32 × 39 = 1330, which is Pos. 1331.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro40", InfoFieldV2.Tipo.Alfanumerico, 1330, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro41", InfoFieldV2.Tipo.Alfanumerico, 1362, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro42", InfoFieldV2.Tipo.Alfanumerico, 1394, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro43", InfoFieldV2.Tipo.Alfanumerico, 1426, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro44", InfoFieldV2.Tipo.Alfanumerico, 1458, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro45", InfoFieldV2.Tipo.Alfanumerico, 1490, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro46", InfoFieldV2.Tipo.Alfanumerico, 1522, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro47", InfoFieldV2.Tipo.Alfanumerico, 1554, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro48", InfoFieldV2.Tipo.Alfanumerico, 1586, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro49", InfoFieldV2.Tipo.Alfanumerico, 1618, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 50: 82 + 32 × 49 = 1650, which is Pos. 1651.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro50", InfoFieldV2.Tipo.Alfanumerico, 1650, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro51", InfoFieldV2.Tipo.Alfanumerico, 1682, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro52", InfoFieldV2.Tipo.Alfanumerico, 1714, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro53", InfoFieldV2.Tipo.Alfanumerico, 1746, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro54", InfoFieldV2.Tipo.Alfanumerico, 1778, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro55", InfoFieldV2.Tipo.Alfanumerico, 1810, 2, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last group: 82 + 32 × 55 = 1842 (Pos. 1843). Its six fields run from 1842 to 1873.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Quadro56", InfoFieldV2.Tipo.Alfanumerico, 1842, 2, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' Riga n starts 2 characters after Quadro n, at 84 + 32 × (n − 1), and is 3 characters
        ' wide. For example, Riga01 covers 84–86, directly after Quadro01 at 82–83.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga01", InfoFieldV2.Tipo.Alfanumerico, 84, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga02", InfoFieldV2.Tipo.Alfanumerico, 116, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga03", InfoFieldV2.Tipo.Alfanumerico, 148, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga04", InfoFieldV2.Tipo.Alfanumerico, 180, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga05", InfoFieldV2.Tipo.Alfanumerico, 212, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga06", InfoFieldV2.Tipo.Alfanumerico, 244, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga07", InfoFieldV2.Tipo.Alfanumerico, 276, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga08", InfoFieldV2.Tipo.Alfanumerico, 308, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga09", InfoFieldV2.Tipo.Alfanumerico, 340, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 84 + 32 × 9 = 372, which is Pos. 373.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga10", InfoFieldV2.Tipo.Alfanumerico, 372, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga11", InfoFieldV2.Tipo.Alfanumerico, 404, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga12", InfoFieldV2.Tipo.Alfanumerico, 436, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga13", InfoFieldV2.Tipo.Alfanumerico, 468, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga14", InfoFieldV2.Tipo.Alfanumerico, 500, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga15", InfoFieldV2.Tipo.Alfanumerico, 532, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga16", InfoFieldV2.Tipo.Alfanumerico, 564, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga17", InfoFieldV2.Tipo.Alfanumerico, 596, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga18", InfoFieldV2.Tipo.Alfanumerico, 628, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga19", InfoFieldV2.Tipo.Alfanumerico, 660, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga20", InfoFieldV2.Tipo.Alfanumerico, 692, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga21", InfoFieldV2.Tipo.Alfanumerico, 724, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga22", InfoFieldV2.Tipo.Alfanumerico, 756, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga23", InfoFieldV2.Tipo.Alfanumerico, 788, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga24", InfoFieldV2.Tipo.Alfanumerico, 820, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga25", InfoFieldV2.Tipo.Alfanumerico, 852, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga26", InfoFieldV2.Tipo.Alfanumerico, 884, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga27", InfoFieldV2.Tipo.Alfanumerico, 916, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga28", InfoFieldV2.Tipo.Alfanumerico, 948, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga29", InfoFieldV2.Tipo.Alfanumerico, 980, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 84 + 32 × 29 = 1012, which is Pos. 1013.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga30", InfoFieldV2.Tipo.Alfanumerico, 1012, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga31", InfoFieldV2.Tipo.Alfanumerico, 1044, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga32", InfoFieldV2.Tipo.Alfanumerico, 1076, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga33", InfoFieldV2.Tipo.Alfanumerico, 1108, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga34", InfoFieldV2.Tipo.Alfanumerico, 1140, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga35", InfoFieldV2.Tipo.Alfanumerico, 1172, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga36", InfoFieldV2.Tipo.Alfanumerico, 1204, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga37", InfoFieldV2.Tipo.Alfanumerico, 1236, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga38", InfoFieldV2.Tipo.Alfanumerico, 1268, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga39", InfoFieldV2.Tipo.Alfanumerico, 1300, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga40", InfoFieldV2.Tipo.Alfanumerico, 1332, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga41", InfoFieldV2.Tipo.Alfanumerico, 1364, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga42", InfoFieldV2.Tipo.Alfanumerico, 1396, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga43", InfoFieldV2.Tipo.Alfanumerico, 1428, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga44", InfoFieldV2.Tipo.Alfanumerico, 1460, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga45", InfoFieldV2.Tipo.Alfanumerico, 1492, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga46", InfoFieldV2.Tipo.Alfanumerico, 1524, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga47", InfoFieldV2.Tipo.Alfanumerico, 1556, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga48", InfoFieldV2.Tipo.Alfanumerico, 1588, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga49", InfoFieldV2.Tipo.Alfanumerico, 1620, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga50", InfoFieldV2.Tipo.Alfanumerico, 1652, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga51", InfoFieldV2.Tipo.Alfanumerico, 1684, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga52", InfoFieldV2.Tipo.Alfanumerico, 1716, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga53", InfoFieldV2.Tipo.Alfanumerico, 1748, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga54", InfoFieldV2.Tipo.Alfanumerico, 1780, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga55", InfoFieldV2.Tipo.Alfanumerico, 1812, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Riga: 84 + 32 × 55 = 1844, covering 1844–1846.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Riga56", InfoFieldV2.Tipo.Alfanumerico, 1844, 3, True, Nothing, "", Nothing, "", True, "", Nothing))


        ' Colonna n starts 5 characters into its group, at 87 + 32 × (n − 1), and is 3
        ' characters wide. For example, Colonna01 covers 87–89, between Riga01 (84–86) and
        ' Modulo01 (90).
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna01", InfoFieldV2.Tipo.Alfanumerico, 87, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna02", InfoFieldV2.Tipo.Alfanumerico, 119, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna03", InfoFieldV2.Tipo.Alfanumerico, 151, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna04", InfoFieldV2.Tipo.Alfanumerico, 183, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna05", InfoFieldV2.Tipo.Alfanumerico, 215, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna06", InfoFieldV2.Tipo.Alfanumerico, 247, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna07", InfoFieldV2.Tipo.Alfanumerico, 279, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna08", InfoFieldV2.Tipo.Alfanumerico, 311, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna09", InfoFieldV2.Tipo.Alfanumerico, 343, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 87 + 32 × 9 = 375, which is Pos. 376.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna10", InfoFieldV2.Tipo.Alfanumerico, 375, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna11", InfoFieldV2.Tipo.Alfanumerico, 407, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna12", InfoFieldV2.Tipo.Alfanumerico, 439, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna13", InfoFieldV2.Tipo.Alfanumerico, 471, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna14", InfoFieldV2.Tipo.Alfanumerico, 503, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna15", InfoFieldV2.Tipo.Alfanumerico, 535, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna16", InfoFieldV2.Tipo.Alfanumerico, 567, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna17", InfoFieldV2.Tipo.Alfanumerico, 599, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna18", InfoFieldV2.Tipo.Alfanumerico, 631, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna19", InfoFieldV2.Tipo.Alfanumerico, 663, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna20", InfoFieldV2.Tipo.Alfanumerico, 695, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna21", InfoFieldV2.Tipo.Alfanumerico, 727, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna22", InfoFieldV2.Tipo.Alfanumerico, 759, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna23", InfoFieldV2.Tipo.Alfanumerico, 791, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna24", InfoFieldV2.Tipo.Alfanumerico, 823, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna25", InfoFieldV2.Tipo.Alfanumerico, 855, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna26", InfoFieldV2.Tipo.Alfanumerico, 887, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna27", InfoFieldV2.Tipo.Alfanumerico, 919, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna28", InfoFieldV2.Tipo.Alfanumerico, 951, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna29", InfoFieldV2.Tipo.Alfanumerico, 983, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 87 + 32 × 29 = 1015, which is Pos. 1016.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna30", InfoFieldV2.Tipo.Alfanumerico, 1015, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna31", InfoFieldV2.Tipo.Alfanumerico, 1047, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna32", InfoFieldV2.Tipo.Alfanumerico, 1079, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna33", InfoFieldV2.Tipo.Alfanumerico, 1111, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna34", InfoFieldV2.Tipo.Alfanumerico, 1143, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna35", InfoFieldV2.Tipo.Alfanumerico, 1175, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna36", InfoFieldV2.Tipo.Alfanumerico, 1207, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna37", InfoFieldV2.Tipo.Alfanumerico, 1239, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna38", InfoFieldV2.Tipo.Alfanumerico, 1271, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna39", InfoFieldV2.Tipo.Alfanumerico, 1303, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna40", InfoFieldV2.Tipo.Alfanumerico, 1335, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna41", InfoFieldV2.Tipo.Alfanumerico, 1367, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna42", InfoFieldV2.Tipo.Alfanumerico, 1399, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna43", InfoFieldV2.Tipo.Alfanumerico, 1431, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna44", InfoFieldV2.Tipo.Alfanumerico, 1463, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna45", InfoFieldV2.Tipo.Alfanumerico, 1495, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna46", InfoFieldV2.Tipo.Alfanumerico, 1527, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna47", InfoFieldV2.Tipo.Alfanumerico, 1559, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna48", InfoFieldV2.Tipo.Alfanumerico, 1591, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna49", InfoFieldV2.Tipo.Alfanumerico, 1623, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna50", InfoFieldV2.Tipo.Alfanumerico, 1655, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna51", InfoFieldV2.Tipo.Alfanumerico, 1687, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna52", InfoFieldV2.Tipo.Alfanumerico, 1719, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna53", InfoFieldV2.Tipo.Alfanumerico, 1751, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna54", InfoFieldV2.Tipo.Alfanumerico, 1783, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna55", InfoFieldV2.Tipo.Alfanumerico, 1815, 3, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Colonna: 87 + 32 × 55 = 1847, covering 1847–1849.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Colonna56", InfoFieldV2.Tipo.Alfanumerico, 1847, 3, True, Nothing, "", Nothing, "", True, "", Nothing))


        ' Modulo n starts 8 characters into its group, at 90 + 32 × (n − 1), and is 5
        ' characters wide. It is the only group field declared Numerico; Quadro, Riga,
        ' Colonna, TipoDato and ValoreContabile are all Alfanumerico. For example, Modulo01
        ' covers 90–94.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo01", InfoFieldV2.Tipo.Numerico, 90, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo02", InfoFieldV2.Tipo.Numerico, 122, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo03", InfoFieldV2.Tipo.Numerico, 154, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo04", InfoFieldV2.Tipo.Numerico, 186, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo05", InfoFieldV2.Tipo.Numerico, 218, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo06", InfoFieldV2.Tipo.Numerico, 250, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo07", InfoFieldV2.Tipo.Numerico, 282, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo08", InfoFieldV2.Tipo.Numerico, 314, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo09", InfoFieldV2.Tipo.Numerico, 346, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 90 + 32 × 9 = 378, which is Pos. 379.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo10", InfoFieldV2.Tipo.Numerico, 378, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo11", InfoFieldV2.Tipo.Numerico, 410, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo12", InfoFieldV2.Tipo.Numerico, 442, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo13", InfoFieldV2.Tipo.Numerico, 474, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo14", InfoFieldV2.Tipo.Numerico, 506, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo15", InfoFieldV2.Tipo.Numerico, 538, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo16", InfoFieldV2.Tipo.Numerico, 570, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo17", InfoFieldV2.Tipo.Numerico, 602, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo18", InfoFieldV2.Tipo.Numerico, 634, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo19", InfoFieldV2.Tipo.Numerico, 666, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo20", InfoFieldV2.Tipo.Numerico, 698, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo21", InfoFieldV2.Tipo.Numerico, 730, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo22", InfoFieldV2.Tipo.Numerico, 762, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo23", InfoFieldV2.Tipo.Numerico, 794, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo24", InfoFieldV2.Tipo.Numerico, 826, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo25", InfoFieldV2.Tipo.Numerico, 858, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo26", InfoFieldV2.Tipo.Numerico, 890, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo27", InfoFieldV2.Tipo.Numerico, 922, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo28", InfoFieldV2.Tipo.Numerico, 954, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo29", InfoFieldV2.Tipo.Numerico, 986, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 90 + 32 × 29 = 1018, which is Pos. 1019.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo30", InfoFieldV2.Tipo.Numerico, 1018, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo31", InfoFieldV2.Tipo.Numerico, 1050, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo32", InfoFieldV2.Tipo.Numerico, 1082, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo33", InfoFieldV2.Tipo.Numerico, 1114, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo34", InfoFieldV2.Tipo.Numerico, 1146, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo35", InfoFieldV2.Tipo.Numerico, 1178, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo36", InfoFieldV2.Tipo.Numerico, 1210, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo37", InfoFieldV2.Tipo.Numerico, 1242, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo38", InfoFieldV2.Tipo.Numerico, 1274, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo39", InfoFieldV2.Tipo.Numerico, 1306, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo40", InfoFieldV2.Tipo.Numerico, 1338, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo41", InfoFieldV2.Tipo.Numerico, 1370, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo42", InfoFieldV2.Tipo.Numerico, 1402, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo43", InfoFieldV2.Tipo.Numerico, 1434, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo44", InfoFieldV2.Tipo.Numerico, 1466, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo45", InfoFieldV2.Tipo.Numerico, 1498, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo46", InfoFieldV2.Tipo.Numerico, 1530, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo47", InfoFieldV2.Tipo.Numerico, 1562, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo48", InfoFieldV2.Tipo.Numerico, 1594, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo49", InfoFieldV2.Tipo.Numerico, 1626, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo50", InfoFieldV2.Tipo.Numerico, 1658, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo51", InfoFieldV2.Tipo.Numerico, 1690, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo52", InfoFieldV2.Tipo.Numerico, 1722, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo53", InfoFieldV2.Tipo.Numerico, 1754, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo54", InfoFieldV2.Tipo.Numerico, 1786, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo55", InfoFieldV2.Tipo.Numerico, 1818, 5, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last Modulo: 90 + 32 × 55 = 1850, covering 1850–1854.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("Modulo56", InfoFieldV2.Tipo.Numerico, 1850, 5, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' TipoDato n is a single character 13 characters into its group, at 95 + 32 × (n − 1).
        ' The layout lists 5 as its admitted value. For example, TipoDato01 sits at 95,
        ' between Modulo01 (90–94) and ValoreContabile01 (96).
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato01", InfoFieldV2.Tipo.Alfanumerico, 95, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato02", InfoFieldV2.Tipo.Alfanumerico, 127, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato03", InfoFieldV2.Tipo.Alfanumerico, 159, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato04", InfoFieldV2.Tipo.Alfanumerico, 191, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato05", InfoFieldV2.Tipo.Alfanumerico, 223, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato06", InfoFieldV2.Tipo.Alfanumerico, 255, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato07", InfoFieldV2.Tipo.Alfanumerico, 287, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato08", InfoFieldV2.Tipo.Alfanumerico, 319, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato09", InfoFieldV2.Tipo.Alfanumerico, 351, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 95 + 32 × 9 = 383, which is Pos. 384.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato10", InfoFieldV2.Tipo.Alfanumerico, 383, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato11", InfoFieldV2.Tipo.Alfanumerico, 415, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato12", InfoFieldV2.Tipo.Alfanumerico, 447, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato13", InfoFieldV2.Tipo.Alfanumerico, 479, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato14", InfoFieldV2.Tipo.Alfanumerico, 511, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato15", InfoFieldV2.Tipo.Alfanumerico, 543, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato16", InfoFieldV2.Tipo.Alfanumerico, 575, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato17", InfoFieldV2.Tipo.Alfanumerico, 607, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato18", InfoFieldV2.Tipo.Alfanumerico, 639, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato19", InfoFieldV2.Tipo.Alfanumerico, 671, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato20", InfoFieldV2.Tipo.Alfanumerico, 703, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato21", InfoFieldV2.Tipo.Alfanumerico, 735, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato22", InfoFieldV2.Tipo.Alfanumerico, 767, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato23", InfoFieldV2.Tipo.Alfanumerico, 799, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato24", InfoFieldV2.Tipo.Alfanumerico, 831, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato25", InfoFieldV2.Tipo.Alfanumerico, 863, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato26", InfoFieldV2.Tipo.Alfanumerico, 895, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato27", InfoFieldV2.Tipo.Alfanumerico, 927, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato28", InfoFieldV2.Tipo.Alfanumerico, 959, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato29", InfoFieldV2.Tipo.Alfanumerico, 991, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 95 + 32 × 29 = 1023, which is Pos. 1024.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato30", InfoFieldV2.Tipo.Alfanumerico, 1023, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato31", InfoFieldV2.Tipo.Alfanumerico, 1055, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato32", InfoFieldV2.Tipo.Alfanumerico, 1087, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato33", InfoFieldV2.Tipo.Alfanumerico, 1119, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato34", InfoFieldV2.Tipo.Alfanumerico, 1151, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato35", InfoFieldV2.Tipo.Alfanumerico, 1183, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato36", InfoFieldV2.Tipo.Alfanumerico, 1215, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato37", InfoFieldV2.Tipo.Alfanumerico, 1247, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato38", InfoFieldV2.Tipo.Alfanumerico, 1279, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato39", InfoFieldV2.Tipo.Alfanumerico, 1311, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato40", InfoFieldV2.Tipo.Alfanumerico, 1343, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato41", InfoFieldV2.Tipo.Alfanumerico, 1375, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato42", InfoFieldV2.Tipo.Alfanumerico, 1407, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato43", InfoFieldV2.Tipo.Alfanumerico, 1439, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato44", InfoFieldV2.Tipo.Alfanumerico, 1471, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato45", InfoFieldV2.Tipo.Alfanumerico, 1503, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato46", InfoFieldV2.Tipo.Alfanumerico, 1535, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato47", InfoFieldV2.Tipo.Alfanumerico, 1567, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato48", InfoFieldV2.Tipo.Alfanumerico, 1599, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato49", InfoFieldV2.Tipo.Alfanumerico, 1631, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato50", InfoFieldV2.Tipo.Alfanumerico, 1663, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato51", InfoFieldV2.Tipo.Alfanumerico, 1695, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato52", InfoFieldV2.Tipo.Alfanumerico, 1727, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato53", InfoFieldV2.Tipo.Alfanumerico, 1759, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato54", InfoFieldV2.Tipo.Alfanumerico, 1791, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato55", InfoFieldV2.Tipo.Alfanumerico, 1823, 1, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last TipoDato: 95 + 32 × 55 = 1855.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("TipoDato56", InfoFieldV2.Tipo.Alfanumerico, 1855, 1, True, Nothing, "", Nothing, "", True, "", Nothing))

        ' ValoreContabile n is the last and widest field of its group, starting 14 characters
        ' in at 96 + 32 × (n − 1) and running 18 characters. It ends exactly where the next
        ' group's Quadro begins. For example, ValoreContabile01 covers 96–113, and 96 + 18 =
        ' 114 is Quadro02.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile01", InfoFieldV2.Tipo.Alfanumerico, 96, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile02", InfoFieldV2.Tipo.Alfanumerico, 128, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile03", InfoFieldV2.Tipo.Alfanumerico, 160, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile04", InfoFieldV2.Tipo.Alfanumerico, 192, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile05", InfoFieldV2.Tipo.Alfanumerico, 224, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile06", InfoFieldV2.Tipo.Alfanumerico, 256, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile07", InfoFieldV2.Tipo.Alfanumerico, 288, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile08", InfoFieldV2.Tipo.Alfanumerico, 320, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile09", InfoFieldV2.Tipo.Alfanumerico, 352, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 10: 96 + 32 × 9 = 384, which is Pos. 385. It ends at 401, just before Quadro11
        ' at 402.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile10", InfoFieldV2.Tipo.Alfanumerico, 384, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile11", InfoFieldV2.Tipo.Alfanumerico, 416, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile12", InfoFieldV2.Tipo.Alfanumerico, 448, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile13", InfoFieldV2.Tipo.Alfanumerico, 480, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile14", InfoFieldV2.Tipo.Alfanumerico, 512, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile15", InfoFieldV2.Tipo.Alfanumerico, 544, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile16", InfoFieldV2.Tipo.Alfanumerico, 576, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile17", InfoFieldV2.Tipo.Alfanumerico, 608, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile18", InfoFieldV2.Tipo.Alfanumerico, 640, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile19", InfoFieldV2.Tipo.Alfanumerico, 672, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile20", InfoFieldV2.Tipo.Alfanumerico, 704, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile21", InfoFieldV2.Tipo.Alfanumerico, 736, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile22", InfoFieldV2.Tipo.Alfanumerico, 768, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile23", InfoFieldV2.Tipo.Alfanumerico, 800, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile24", InfoFieldV2.Tipo.Alfanumerico, 832, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile25", InfoFieldV2.Tipo.Alfanumerico, 864, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile26", InfoFieldV2.Tipo.Alfanumerico, 896, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile27", InfoFieldV2.Tipo.Alfanumerico, 928, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile28", InfoFieldV2.Tipo.Alfanumerico, 960, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile29", InfoFieldV2.Tipo.Alfanumerico, 992, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Group 30: 96 + 32 × 29 = 1024, which is Pos. 1025. It ends at 1041, just before
        ' Quadro31 at 1042.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile30", InfoFieldV2.Tipo.Alfanumerico, 1024, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile31", InfoFieldV2.Tipo.Alfanumerico, 1056, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile32", InfoFieldV2.Tipo.Alfanumerico, 1088, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile33", InfoFieldV2.Tipo.Alfanumerico, 1120, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile34", InfoFieldV2.Tipo.Alfanumerico, 1152, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile35", InfoFieldV2.Tipo.Alfanumerico, 1184, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile36", InfoFieldV2.Tipo.Alfanumerico, 1216, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile37", InfoFieldV2.Tipo.Alfanumerico, 1248, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile38", InfoFieldV2.Tipo.Alfanumerico, 1280, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile39", InfoFieldV2.Tipo.Alfanumerico, 1312, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile40", InfoFieldV2.Tipo.Alfanumerico, 1344, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile41", InfoFieldV2.Tipo.Alfanumerico, 1376, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile42", InfoFieldV2.Tipo.Alfanumerico, 1408, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile43", InfoFieldV2.Tipo.Alfanumerico, 1440, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile44", InfoFieldV2.Tipo.Alfanumerico, 1472, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile45", InfoFieldV2.Tipo.Alfanumerico, 1504, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile46", InfoFieldV2.Tipo.Alfanumerico, 1536, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile47", InfoFieldV2.Tipo.Alfanumerico, 1568, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile48", InfoFieldV2.Tipo.Alfanumerico, 1600, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile49", InfoFieldV2.Tipo.Alfanumerico, 1632, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile50", InfoFieldV2.Tipo.Alfanumerico, 1664, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile51", InfoFieldV2.Tipo.Alfanumerico, 1696, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile52", InfoFieldV2.Tipo.Alfanumerico, 1728, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile53", InfoFieldV2.Tipo.Alfanumerico, 1760, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile54", InfoFieldV2.Tipo.Alfanumerico, 1792, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile55", InfoFieldV2.Tipo.Alfanumerico, 1824, 18, True, Nothing, "", Nothing, "", True, "", Nothing))
        ' Last field of the record: 96 + 32 × 55 = 1856, covering 1856–1873. The fields
        ' defined here therefore span 1874 characters, Pos. 1 to Pos. 1874 in the layout's
        ' numbering.
        Tracciato_RECORD_V_DettagliContabiliIVA.Add(New InfoFieldV2("ValoreContabile56", InfoFieldV2.Tipo.Alfanumerico, 1856, 18, True, Nothing, "", Nothing, "", True, "", Nothing))

    End Sub


End Class
