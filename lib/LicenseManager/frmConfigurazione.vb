Namespace LicenseManager

    ''' <summary>Configuration of the program: database, archive folder, SQL Server, logging, municipality licences.</summary>
    Public Class frmConfigurazione
        Inherits Form

        ''' <summary>
        ''' The controls are fields built here rather than by a designer, so the constructor only
        ''' has to place them; Friend lets other code in the assembly read or fill them.
        ''' </summary>
        Friend ReadOnly txtNomeDatabase As New TextBox With {.Width = 380}
        Friend ReadOnly txtPathFile As New TextBox With {.Width = 380}
        Friend ReadOnly txtSQLServerHost As New TextBox With {.Width = 380}
        Friend ReadOnly txtSQLServerUsername As New TextBox With {.Width = 380}
        Friend ReadOnly txtSQLServerPassword As New TextBox With {.Width = 380, .UseSystemPasswordChar = True}
        Friend ReadOnly txtSQLServerDatabase As New TextBox With {.Width = 380}
        Friend ReadOnly chkAbilitaLogQuery As New CheckBox With {.Text = "Registra le query", .AutoSize = True}
        Friend ReadOnly chkContenutiOnline As New CheckBox With {.Text = "Contenuti online", .AutoSize = True}
        Friend ReadOnly grdLicenze As New DataGridView With {.Width = 480, .Height = 120}
        Friend ReadOnly btnOK As New Button With {.Text = "OK"}
        ''' <summary>
        ''' Its DialogResult closes a modal dialog as Cancel with no handler. OK has no
        ''' DialogResult, so the form stays open until Salva sets one.
        ''' </summary>
        Friend ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}

        ''' <param name="obbligatoria">True: the configuration can't be cancelled.</param>
        Public Sub New(obbligatoria As Boolean)
            Text = "Configurazione"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            ' With obbligatoria the user gets neither the Annulla button nor the window's close
            ' box, so closing depends on OK and Salva.
            btnAnnulla.Visible = Not obbligatoria
            ControlBox = Not obbligatoria
            Dim t As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(10)}
            ' Each tuple gives the label for the first column and its control for the second. The
            ' TableLayoutPanel fills its cells left to right, so the order of this array is the
            ' order on screen. The empty labels keep the check boxes in the second column.
            For Each riga In {Tuple.Create("Database", CType(txtNomeDatabase, Control)), Tuple.Create("Cartella archivi", CType(txtPathFile, Control)),
                              Tuple.Create("SQL Server", CType(txtSQLServerHost, Control)), Tuple.Create("Utente SQL Server", CType(txtSQLServerUsername, Control)),
                              Tuple.Create("Password SQL Server", CType(txtSQLServerPassword, Control)), Tuple.Create("Database SQL Server", CType(txtSQLServerDatabase, Control)),
                              Tuple.Create("", CType(chkAbilitaLogQuery, Control)), Tuple.Create("", CType(chkContenutiOnline, Control)),
                              Tuple.Create("Licenze comuni", CType(grdLicenze, Control))}
                t.Controls.Add(New Label With {.Text = riga.Item1, .AutoSize = True})
                t.Controls.Add(riga.Item2)
            Next
            ' OK and Annulla take the row after the licence grid, in the same two columns.
            t.Controls.Add(btnOK) : t.Controls.Add(btnAnnulla)
            Controls.Add(t)
            AcceptButton = btnOK
            CancelButton = btnAnnulla

            ' Current is shared, so the dialog shows the values the rest of the program uses, and
            ' Salva writes into this same object.
            Dim c = ProductConfiguration.Current
            txtNomeDatabase.Text = c.NomeDatabase
            txtPathFile.Text = c.PathFile
            txtSQLServerHost.Text = c.SQLServerHost
            txtSQLServerUsername.Text = c.SQLServerUsername
            txtSQLServerPassword.Text = c.SQLServerPassword
            txtSQLServerDatabase.Text = c.SQLServerDatabase
            chkAbilitaLogQuery.Checked = c.AbilitaLogQuery
            chkContenutiOnline.Checked = c.AbiltaContenutiOnline
            ' The grid edits a DataTable rather than the licence objects, so rows the user adds,
            ' edits or deletes reach the configuration only when Salva converts them back.
            Dim licenze As New DataTable
            ' The column names must match the ones Salva reads back from each DataRow.
            licenze.Columns.Add("NomeComune") : licenze.Columns.Add("NomeDataBase") : licenze.Columns.Add("SqlServerDataBase")
            For Each l In c.ElencoLicenzeComune
                licenze.Rows.Add(l.NomeComune, l.NomeDataBase, l.SqlServerDataBase)
            Next
            grdLicenze.DataSource = licenze
            ' Salva is wired only to OK. It closes the form by setting DialogResult, and only
            ' after a successful save.
            AddHandler btnOK.Click, AddressOf Salva
        End Sub

        ''' <summary>
        ''' Runs on OK. The order matters: validate, copy every field into
        ''' ProductConfiguration.Current, persist with c.Salva, and only then set DialogResult, so
        ''' an exception while saving leaves the dialog open.
        ''' </summary>
        Private Sub Salva(sender As Object, e As EventArgs)
            ' A configuration the start-up check refuses for naming no database is not saved: the window says so and stays open.
            If Not ProductConfiguration.IndicaDatabase(txtNomeDatabase.Text) Then Return
            Dim c = ProductConfiguration.Current
            ' Text fields are trimmed so that spaces typed by mistake don't end up in names, paths
            ' or the host.
            c.NomeDatabase = txtNomeDatabase.Text.Trim()
            c.PathFile = txtPathFile.Text.Trim()
            c.SQLServerHost = txtSQLServerHost.Text.Trim()
            c.SQLServerUsername = txtSQLServerUsername.Text.Trim()
            ' The password is the one text field that is not trimmed, so leading or trailing
            ' spaces stay part of it.
            c.SQLServerPassword = txtSQLServerPassword.Text
            c.SQLServerDatabase = txtSQLServerDatabase.Text.Trim()
            c.AbilitaLogQuery = chkAbilitaLogQuery.Checked
            c.AbiltaContenutiOnline = chkContenutiOnline.Checked
            ' Deleted rows are skipped because reading their fields throws. Rows with a blank
            ' NomeComune are dropped; DBNull cells give "" through ToString. Example: rows "Roma",
            ' "" and a deleted "Milano" produce a one-item list.
            c.ElencoLicenzeComune = (From r In CType(grdLicenze.DataSource, DataTable).Rows.Cast(Of DataRow)()
                                     Where r.RowState <> DataRowState.Deleted AndAlso Not String.IsNullOrWhiteSpace(r("NomeComune").ToString())
                                     Select New ProductConfiguration.LicenzaComune With {.NomeComune = r("NomeComune").ToString(),
                                                                                      .NomeDataBase = r("NomeDataBase").ToString(),
                                                                                      .SqlServerDataBase = r("SqlServerDataBase").ToString()}).ToList()
            c.Salva()
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
