''' <summary>
''' One property of a notary deed with the holders (subject, title, share) it has, and the lot
''' number given to it (ICI.SettaLotto): properties with the same holders share one lot.
''' </summary>
Public Class ImmobiliSoggettiTitolari
    Public Property RefImmobile As String
    Public Property ElencoTitolarita As New List(Of TitolaritaSoggetto)
    Public Property Lotto As String

    ''' <summary>Position of the property in the list, -1 when it is not there.</summary>
    Public Function CercaImmobile(ByVal lista As List(Of ImmobiliSoggettiTitolari), ByVal imm As String) As Integer
        Return lista.FindIndex(Function(el) el.RefImmobile = imm)
    End Function

    ''' <summary>
    ''' The lot of the first property before indice with the same holders (same subject, title and
    ''' share each), "" when there is none.
    ''' </summary>
    Public Function OttieniLottoImmobileStessaTitolarita(ByVal lista As List(Of ImmobiliSoggettiTitolari), ByVal indice As Integer) As String
        Dim chiavi = Function(el As ImmobiliSoggettiTitolari) el.ElencoTitolarita.Select(Function(t) t.SoggettoID & "|" & t.Titolarita & "|" & t.Quota).OrderBy(Function(k) k).ToList()
        Dim cercate = chiavi(lista(indice))
        For i = 0 To indice - 1
            If chiavi(lista(i)).SequenceEqual(cercate) Then Return lista(i).Lotto
        Next
        Return ""
    End Function

    Public Overrides Function ToString() As String
        Return RefImmobile
    End Function
End Class

''' <summary>One holder of a property: the subject, its title and its share.</summary>
Public Class TitolaritaSoggetto
    Public Property SoggettoID As String
    Public Property Titolarita As String
    Public Property Quota As String
End Class
