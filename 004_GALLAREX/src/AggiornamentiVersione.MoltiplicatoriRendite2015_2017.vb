' Seeds the cadastral revaluation multipliers for 2015, 2016 and 2017 through a Private Shared
' method of the partial AggiornamentiVersione class, so only code of that class can call it. The
' method queries the relief table to decide whether it has already run, clears the multiplier
' table for years after 2014, then writes the same 36-category list three times into each table
' through DB.ExecQry. A local flag, set between the check and the first write, tells the error
' handler whether to delete this call's relief rows before rethrowing. The relief table is written
' last and doubles as the completion marker.
Imports Dichiarazioni

Partial Public Class AggiornamentiVersione


    ''' <summary>
    ''' This upgrade step loads the 2015 to 2017 revaluation percentages and multipliers for every
    ''' cadastral category. It writes them into CAT_Moltiplicatori and, with identical values, into
    ''' ENT_AgevolazioniMoltiplicatoriRendite. It is written to run once: after a run that writes
    ''' the second table, the check at its start ends every later call at once. It takes no input
    ''' and returns nothing; a failure is passed on to the caller as an exception.
    ''' </summary>
    Private Shared Sub ApplicaRelease20180316_Plus()
        ' An exception from any statement ends the step at that point and is passed on to the
        ' caller. If it occurs after the check below, the relief rows for years after 2014 are
        ' removed first, so that a later call runs the step again.
        Dim controlloSuperato As Boolean = False
        ' Rows for 2014 and earlier are outside every statement of this step: the check, both
        ' DELETEs and all inserts use years strictly above 2014, so earlier years in either table
        ' are neither read for the decision nor changed. The Catch below covers the check as well
        ' as the writes, which is why it needs the flag to tell them apart.
        Try
            ' This table is filled only so its rows can be counted; its columns are not read.
            Dim dt As New DataTable
            ' The run-once check reads the relief table, not CAT_Moltiplicatori, and the relief
            ' table is written last. A run that stopped before its first insert into the relief
            ' table therefore repeats in full on the next call, because the DELETE below clears
            ' whatever it had already put in CAT_Moltiplicatori. Once any relief row for a year
            ' after 2014 exists, whatever its category, the whole step is skipped, even if
            ' CAT_Moltiplicatori holds none of these years.
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniMoltiplicatoriRendite WHERE AnnoRiferimento > 2014 ", dt, Nothing, Nothing)
            ' A single row is enough to skip the step. The number of rows, and which years or
            ' categories they cover, are not checked.
            If dt.Rows.Count > 0 Then Exit Sub
            ' The flag is raised only here, after the check has found no relief rows above 2014
            ' and before the first write. Example: if the SELECT itself throws, the flag is still
            ' False and the Catch rethrows without deleting, so any relief rows already there are
            ' kept. If the DELETE of CAT_Moltiplicatori throws next, the flag is True, but the
            ' relief DELETE finds nothing, since the check just saw no rows there.
            controlloSuperato = True
            ' Only CAT_Moltiplicatori is cleared. The relief table needs no DELETE, because
            ' reaching this line means it holds no year after 2014, so the inserts below cannot
            ' meet existing rows for these years there. The bound here is the same 2014 used by
            ' the check above. Keep both at one value so that the years checked are the years
            ' replaced. Rows for 2018 and later also match this filter, and this step does not
            ' re-create them.
            DB.ExecQry("DELETE FROM CAT_Moltiplicatori WHERE Anno > 2014")
            ' Each year gets 36 rows: A01 to A11, B01 to B08, C01 to C07 and D01 to D10. The three
            ' years make 108 rows per table and 216 inserts in all. Every row has a revaluation
            ' percentage of 5; only the multiplier varies by category. The 2015 list is repeated
            ' unchanged for 2016 and 2017.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A01', 5,160)")
            ' Every insert is a separate DB.ExecQry call with its values written into the SQL
            ' text. Categoria is a quoted, zero-padded code such as 'A02'. A code written in
            ' another form would be a different text value and would not line up with the same
            ' category in the other year blocks or in the relief table.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A03', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A04', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A05', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A07', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A08', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A09', 5,160)")
            ' A10 is the only A category with multiplier 80; the rest of group A takes 160.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A10', 5,80)")
            ' A11 goes back to 160 after the A10 exception, so the eleven A rows are ten at 160
            ' and one at 80.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A11', 5,160)")
            ' All B categories share multiplier 140.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B01', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B02', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B06', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B07', 5,140)")
            ' B08 closes group B: eight rows, all at 140, with no exception in any year block of
            ' either table.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B08', 5,140)")
            ' C01 takes 55, the lowest multiplier in the list. The C group is mixed: C02, C06 and
            ' C07 take 160, while C03 to C05 take 140.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C01', 5,55)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C07', 5,160)")
            ' Group D starts at 65. With ten rows it is the second largest group after A's eleven,
            ' and nine of its rows take 65.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D01', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D02', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D03', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D04', 5,65)")
            ' D05 is the only D category at 80; the other D rows take 65.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D05', 5,80)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D06', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D07', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D08', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D09', 5,65)")
            ' D10 is the 36th and last row of the 2015 block. The 2016 block that follows repeats
            ' the same category order, so rows at the same position in each block can be compared
            ' one to one.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D10', 5,65)")
            ' This block has the same 36 categories and values as 2015; only the year differs. A
            ' change to one category's values has to be made in every year block and in both
            ' tables to keep them aligned.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A01', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A03', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A04', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A05', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A07', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A08', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A09', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A10', 5,80)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A11', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B01', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B02', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B06', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B07', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B08', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C01', 5,55)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C07', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D01', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D02', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D03', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D04', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D05', 5,80)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D06', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D07', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D08', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D09', 5,65)")
            ' When this insert succeeds, this call has written 72 of the 108 CAT_Moltiplicatori
            ' rows and nothing yet to the relief table. Example: a failure on the next insert,
            ' 2017 A01, finds the flag True, and the Catch's delete on the relief table removes no
            ' rows. The next call passes the check, and its DELETE clears these 72 rows before
            ' writing all 108 again.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D10', 5,65)")
            ' 2017 is the last year written to CAT_Moltiplicatori, and it matches 2015 and 2016
            ' row for row.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A01', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A03', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A04', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A05', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A07', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A08', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A09', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A10', 5,80)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A11', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B01', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B02', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B06', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B07', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B08', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C01', 5,55)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C02', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C03', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C04', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C05', 5,140)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C06', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C07', 5,160)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D01', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D02', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D03', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D04', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D05', 5,80)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D06', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D07', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D08', 5,65)")
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D09', 5,65)")
            ' After this insert CAT_Moltiplicatori holds all 108 rows for 2015 to 2017, but the
            ' step is not marked done until a relief row exists. A failure between here and the
            ' first relief insert leaves the check open, so the next call deletes and rewrites
            ' these 108 rows.
            DB.ExecQry("INSERT INTO CAT_Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D10', 5,65)")

            ' These rows mirror the 108 rows above one for one, with AnnoRiferimento in place of
            ' Anno. This block must stay after the CAT_Moltiplicatori inserts. Its rows are what
            ' the check at the top reads to treat the step as done; after a failure they are
            ' removed so that a later call runs the step again.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A01', 5,160)")
            ' The 2015 A01 relief row is already in place, so the relief table now holds a row
            ' above 2014 and a later call would skip the step. Only the Catch, by deleting these
            ' rows, keeps a failure from leaving the step marked done with a partial relief table.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A02', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A03', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A04', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A05', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A08', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A09', 5,160)")
            ' A10 keeps multiplier 80 here, as in CAT_Moltiplicatori. Each relief value is its own
            ' literal, not read back from the row written above, so equality between the two
            ' tables rests only on these texts.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A10', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A11', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B01', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B02', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B06', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B07', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B08', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C01', 5,55)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C02', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D01', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D02', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D03', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D04', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D05', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D06', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D07', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D08', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D09', 5,65)")
            ' The 2015 relief block ends here, with 36 of the 108 relief rows written.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D10', 5,65)")
            ' The 2016 relief rows carry the same values as the 2016 rows in CAT_Moltiplicatori.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A01', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A02', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A03', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A04', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A05', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A08', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A09', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A10', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A11', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B01', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B02', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B06', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B07', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B08', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C01', 5,55)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C02', 5,160)")
            ' Example of a failure here, on 2016 C03: the 36 relief rows for 2015 and the 21 rows
            ' from 2016 A01 to C02 already exist, 57 in all. The Catch deletes those 57 rows,
            ' since every relief row above 2014 was written by this call, and rethrows. The next
            ' call finds none, clears the 108 CAT_Moltiplicatori rows and writes all 216 rows
            ' again.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D01', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D02', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D03', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D04', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D05', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D06', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D07', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D08', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D09', 5,65)")
            ' Once this 2016 block completes, 72 of the 108 relief rows exist; the 2017 block
            ' below brings the total to 108.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D10', 5,65)")
            ' The 2017 relief rows end the step; the last statement here is the final insert of
            ' the method.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A01', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A02', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A03', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A04', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A05', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A08', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A09', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A10', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A11', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B01', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B02', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B06', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B07', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B08', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C01', 5,55)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C02', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C03', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C04', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C05', 5,140)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C06', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C07', 5,160)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D01', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D02', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D03', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D04', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D05', 5,80)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D06', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D07', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D08', 5,65)")
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D09', 5,65)")
            ' Once this insert returns, each table holds 108 rows written by this call for 2015 to
            ' 2017, and the method leaves the Try without reaching the Catch. Any later call then
            ' stops at the row count check, because the relief table now has 108 rows above 2014.
            DB.ExecQry("INSERT INTO ENT_AgevolazioniMoltiplicatoriRendite(AnnoRiferimento,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D10', 5,65)")



        Catch ex As Exception
            ' Only failures raised after the check reach the delete below. A failure in the SELECT
            ' skips straight to the rethrow with no change to either table.
            If controlloSuperato Then
                ' The relief table held no row above 2014 when the check ran, so this delete
                ' removes only rows this call inserted, anywhere from none up to 107. If this
                ' delete itself throws, that exception leaves the Catch in place of the original
                ' one and the rethrow below is not reached. The relief rows written so far then
                ' stay, so a later call treats the step as done.
                DB.ExecQry("DELETE FROM ENT_AgevolazioniMoltiplicatoriRendite WHERE AnnoRiferimento > 2014")
            End If
            ' Throw without an operand rethrows the caught exception with its original stack
            ' trace, so the caller receives the database error itself; nothing in this method
            ' reports or swallows it.
            Throw

        End Try

    End Sub


End Class
