''' <summary>
''' Read-only queries on inheritance declarations through DBGallarex, each filtered on a single
''' iddefunto.
''' </summary>
Public Class Successioni

    ''' <summary>
    ''' Lists the successioniimmobili records whose fIDDefunto matches, with descriptions from the
    ''' lookup tables. The deceased's tax code and full name are repeated on every row. The ID
    ''' arrives as text and goes through DBGallarex.fNum in the WHERE clause.
    ''' </summary>
    Shared Function DettaglioImmobili(iddefunto As String) As System.Data.DataTable
        Dim dt As New DataTable
        Dim sql As String


        ' The table names are kept in locals so that every column in the long select list is
        ' qualified the same way. Changing a name here changes it throughout the query.
        Dim tsuccessioniimmobili As String = "successioniimmobili"
        Dim tsuccessionitipodaticatastali As String = "successionitipodaticatastali"
        Dim tsuccessionidiritti As String = "successionidiritti"
        ' successionidefunti is joined only for CFDefunto and the name. Its IDDefunto is the key
        ' that fIDDefunto is filtered on.
        Dim tsuccessionidefunti As String = "successionidefunti"
        Dim tcomuni As String = "comuni"

        ' Every lookup is a LEFT JOIN, so a property with no matching catastral type, right,
        ' municipality or deceased still appears, with nulls in those columns. QuotaDefunto
        ' divides numerator by denominator through DBGallarex.fPercR, so 1 over 3 starts from the
        ' ratio 0.333. DenominazioneDefunto joins surname and name with a space.
        sql = " SELECT " + tsuccessioniimmobili + ".fIDDefunto, " + tsuccessioniimmobili + ".IDImmobile, " + _
              tsuccessioniimmobili + ".ProgressivoImmobile," + tsuccessioniimmobili + ".IndirizzoImmobile, " + _
              tcomuni + ".comune, " + tcomuni + ".provincia, " + _
              " " + tsuccessionidiritti + ".DescrizioneDiritto," + _
              tsuccessioniimmobili + ".ProgressivoParticella, " + _
              tsuccessioniimmobili + ".Catasto, " + tsuccessioniimmobili + ".Sezione," + _
              tsuccessionitipodaticatastali + ".DescrizioneTipoDatiCatastali, " + _
              tsuccessioniimmobili + ".Foglio, " + tsuccessioniimmobili + ".Particella1, " + _
              tsuccessioniimmobili + ".Particella2, " + tsuccessioniimmobili + ".Subalterno1, " + tsuccessioniimmobili + ".Subalterno2, " + _
              tsuccessioniimmobili + ".Denuncia1," + tsuccessioniimmobili + ".Denuncia2, " + tsuccessioniimmobili + ".AnnoDenuncia, " + _
              tsuccessioniimmobili + ".fIDTipoNatura, " + tsuccessioniimmobili + ".SuperficieEttari, " + tsuccessioniimmobili + ".SuperficieMq, " + tsuccessioniimmobili + ".Vani," + _
              DBGallarex.fPercR(tsuccessioniimmobili + ".QuotaDefuntoNumeratore/" + tsuccessioniimmobili + ".QuotaDefuntoDenominatore") + " AS QuotaDefunto," + _
              tsuccessionidefunti + ".CFDefunto, " + DBGallarex.Concat(tsuccessionidefunti + ".CognomeDefunto", "' '", tsuccessionidefunti + ".NomeDefunto") + " AS DenominazioneDefunto " + _
              " FROM ((( " + tsuccessioniimmobili + _
              "         LEFT JOIN " + tsuccessionitipodaticatastali + " ON " + tsuccessioniimmobili + ".fIDTipoDatiCatastali = " + tsuccessionitipodaticatastali + ".IDTipoDatiCatastali) " + _
              "         LEFT JOIN " + tsuccessionidiritti + " ON " + tsuccessioniimmobili + ".fIDCodiceDirittoTrasferito = " + tsuccessionidiritti + ".IDDiritto) " + _
              "         LEFT JOIN " + tcomuni + " ON " + tsuccessioniimmobili + ".Comune = " + tcomuni + ".codice_catastale) " + _
              "         LEFT JOIN " + tsuccessionidefunti + " ON " + tsuccessioniimmobili + ".fIDDefunto = " + tsuccessionidefunti + ".IDDefunto " + _
              " WHERE " + tsuccessioniimmobili + ".fIDDefunto=" + DBGallarex.fNum(iddefunto)

        DBGallarex.ExecQry(sql, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Lists how the deceased's property shares pass to heirs, one row for each
    ''' successionidevoluzioni record of that deceased. The share is a computed ratio, and the
    ''' first-home relief is shown as text.
    ''' </summary>
    Shared Function DettaglioDevoluzioni(iddefunto As String) As System.Data.DataTable
        Dim dt As New DataTable
        Dim sql As String

        ' Only one table is read, so heirs and properties appear just as their progressive
        ' numbers, with no names or descriptions.
        Dim tsuccessionidevoluzioni As String = "successionidevoluzioni"

        ' Rows are ordered by heir, then property. ProgressivoImmobile matches the same column in
        ' DettaglioImmobili, and ProgressivoErede matches the one in DettaglioEredi. Numerator and
        ' denominator each pass through DBGallarex.fCnDbl before the division. AgevolazionePrimaCasa
        ' shows 'No' only for '0'; any other value shows 'Si'.
        sql = " SELECT " + tsuccessionidevoluzioni + ".ProgressivoErede, " + tsuccessionidevoluzioni + ".ProgressivoImmobile, " + _
              DBGallarex.fPercR(DBGallarex.fCnDbl(tsuccessionidevoluzioni + ".QuotaDevoluzioneNumeratore") + "/ " + _
                    DBGallarex.fCnDbl(tsuccessionidevoluzioni + ".QuotaDevoluzioneDenominatore")) + _
                            " AS QuotaDevoluta, " + DBGallarex.IIf(tsuccessionidevoluzioni + ".AgevolazionePrimaCasa='0'", "'No'", "'Si'") + " AS AgevolazionePrimaCasa " + _
              " FROM  " + tsuccessionidevoluzioni + " WHERE fIDDefunto=" + DBGallarex.fNum(iddefunto) + _
              " ORDER BY " + tsuccessionidevoluzioni + ".ProgressivoErede," + tsuccessionidevoluzioni + ".ProgressivoImmobile"

        DBGallarex.ExecQry(sql, dt, Nothing, Nothing)

        Return dt
    End Function


    ''' <summary>
    ''' Returns the declaration header for one deceased: filing data, personal and residence data,
    ''' the declaration type description, and the municipality and province found through the Comune
    ''' code. Both lookups are LEFT JOINs, so a missing code leaves those columns null rather than
    ''' dropping the deceased.
    ''' </summary>
    Shared Function DettaglioDefunto(iddefunto As String) As System.Data.DataTable
        Dim dt As New DataTable
        Dim sql As String
        Dim tsuccessionidefunti As String = "successionidefunti"
        Dim tcomuni As String = "comuni"
        Dim tsuccessionitipidichiarazioni As String = "successionitipidichiarazioni"

        ' comune and provincia are renamed ComuneDesc and ProvDesc here, while DettaglioImmobili
        ' keeps the original names. The filing columns are unqualified, so a same-named column
        ' added to either joined table would make them ambiguous.
        sql = " SELECT " + tcomuni + ".comune as ComuneDesc ," + tcomuni + ".provincia AS ProvDesc, " + _
              tsuccessionitipidichiarazioni + ".DescrizioneTipoDichiarazione," + _
              "DataApertura,Ufficio,Volume,Numero,Sottonumero," + tsuccessionidefunti + ".IDDefunto," + tsuccessionidefunti + ".Anno, " + _
              tsuccessionidefunti + ".CFDefunto, " + tsuccessionidefunti + ".CognomeDefunto, " + tsuccessionidefunti + ".NomeDefunto, " + _
              tsuccessionidefunti + ".SessoDefunto, " + tsuccessionidefunti + ".LuogoNascitaDefunto, " + tsuccessionidefunti + ".ProvinciaNascitaDefunto, " + _
              tsuccessionidefunti + ".DataNascitaDefunto, " + tsuccessionidefunti + _
              ".IndirizzoResidenzaDefunto, " + tsuccessionidefunti + ".CittaResidenzaDefunto, " + tsuccessionidefunti + ".ProvinciaResidenzaDefunto " + _
              " FROM (( " + tsuccessionidefunti + _
              "         LEFT JOIN " + tcomuni + " ON " + tsuccessionidefunti + ".Comune = " + tcomuni + ".codice_catastale) " + _
              "         LEFT JOIN " + tsuccessionitipidichiarazioni + " ON " + tsuccessionitipidichiarazioni + ".IDTipoDichiarazione = " + tsuccessionidefunti + ".TipoDichiarazione) " + _
              " WHERE IDDefunto=" + DBGallarex.fNum(iddefunto)

        DBGallarex.ExecQry(sql, dt, Nothing, Nothing)

        Return dt
    End Function

    ''' <summary>
    ''' Lists the heirs of one deceased with their category description and personal data. Every row
    ''' also carries the deceased's tax code and full name, built as surname, a space, then name
    ''' through DBGallarex.Concat.
    ''' </summary>
    Shared Function DettaglioEredi(iddefunto As String)
        Dim dt As New DataTable, sql As String
        Dim tsuccessionieredi As String = "successionieredi"
        Dim tsuccessionidefunti As String = "successionidefunti"
        Dim tsuccessionieredicategorie As String = "successionieredicategorie"

        ' An heir whose fIDSuccessioneCategoria has no match in successionieredicategorie still
        ' appears, with Descrizione null.
        sql = " SELECT " + tsuccessionieredi + ".fIDDefunto," + tsuccessionieredi + ".IDErede," + _
              tsuccessionieredi + ".ProgressivoErede, " + tsuccessionieredicategorie + ".Descrizione, " + _
              tsuccessionieredi + ".CFErede, " + tsuccessionieredi + ".Denominazione, " + tsuccessionieredi + ".Sesso, " + tsuccessionieredi + ".CittaNascita, " + tsuccessionieredi + ".ProvinciaNascita, " + tsuccessionieredi + ".DataNascita, " + tsuccessionieredi + ".Indirizzo, " + tsuccessionieredi + ".CittaResidenza, " + tsuccessionieredi + ".ProvinciaResidenza, " + _
              tsuccessionidefunti + ".CFDefunto, " + DBGallarex.Concat(tsuccessionidefunti + ".CognomeDefunto", "' '", tsuccessionidefunti + ".NomeDefunto") + " AS DenominazioneDefunto " + _
              " FROM (" + tsuccessionieredi + _
              "             LEFT JOIN " + tsuccessionidefunti + " ON " + tsuccessionieredi + ".fIDDefunto = " + tsuccessionidefunti + ".IDDefunto) " + _
              "             LEFT JOIN " + tsuccessionieredicategorie + " ON " + tsuccessionieredi + ".fIDSuccessioneCategoria = " + tsuccessionieredicategorie + ".IDCategoria " + _
              " WHERE fIDDefunto=" + DBGallarex.fNum(iddefunto)

        DBGallarex.ExecQry(sql, dt, Nothing, Nothing)
        Return dt
    End Function

End Class
