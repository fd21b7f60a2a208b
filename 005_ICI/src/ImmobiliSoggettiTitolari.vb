' Ties a property reference to the list of subjects holding rights on it and to a lot identifier.
' The shared helpers work on a list of these entries. CercaImmobile finds an entry by reference.
' OttieniLottoImmobileStessaTitolarita lets an entry reuse the lot of an earlier entry whose
' holder list matches, using ConfrontaElencoTitolaritaUguali for the comparison.
Option Strict Off
Public Class ImmobiliSoggettiTitolari
    Private mRefImmobile As String

    ''' <summary>
    ''' Linear scan that returns the zero-based position of the first entry whose RefImmobile equals
    ''' imm; it returns -1 when nothing matches or the list is empty.
    ''' </summary>
    Public Shared Function CercaImmobile(ByVal lista As List(Of ImmobiliSoggettiTitolari), ByVal imm As String) As Integer
        Dim cont As Integer = 0
        For Each el As ImmobiliSoggettiTitolari In lista
            If el.RefImmobile = imm Then
                Return cont
            End If
            cont += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Lists of different length are never equal. Otherwise every pair (i, y) whose Quota,
    ''' Titolarita and SoggettoID all match as strings is counted, and the lists are equal when that
    ''' count equals the length, so order does not matter. For example, [A,B] against [B,A] gives 2
    ''' matches and True; two empty lists give 0 = 0 and True.
    ''' </summary>
    Public Shared Function ConfrontaElencoTitolaritaUguali(ByVal lista1 As List(Of TitolaritaSoggetto), ByVal lista2 As List(Of TitolaritaSoggetto)) As Boolean
        Dim contUguali As Integer = 0
        If lista1.Count = lista2.Count Then
            For i = 0 To lista1.Count - 1
                For y = 0 To lista1.Count - 1
                    If lista1(i).Quota = lista2(y).Quota And lista1(i).Titolarita = lista2(y).Titolarita And _
                       lista1(i).SoggettoID = lista2(y).SoggettoID Then
                        contUguali += 1
                    End If
                Next
            Next
            If contUguali = lista1.Count Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Only entries before indice are checked, so the first entry (indice 0) always gets "".
    ''' Otherwise the lot of the earliest earlier entry with an equal holder list is returned, or ""
    ''' if none has one.
    ''' </summary>
    Public Shared Function OttieniLottoImmobileStessaTitolarita(ByVal lista As List(Of ImmobiliSoggettiTitolari), ByVal indice As Integer) As String
        For i = 0 To indice - 1
            If ConfrontaElencoTitolaritaUguali(lista(i).ElencoTitolarita, lista(indice).ElencoTitolarita) Then
                Return lista(i).Lotto
            End If
        Next
        Return ""
    End Function

    Public Property RefImmobile() As String
        Get
            Return Me.mRefImmobile
        End Get
        Set(ByVal value As String)
            Me.mRefImmobile = value
        End Set
    End Property

    Public mElencoTitolartia As List(Of TitolaritaSoggetto)
    Public Property ElencoTitolarita() As List(Of TitolaritaSoggetto)
        Get
            Return Me.mElencoTitolartia
        End Get
        Set(ByVal value As List(Of TitolaritaSoggetto))
            Me.mElencoTitolartia = value
        End Set
    End Property

    Public mLotto As String

    Public Property Lotto() As String
        Get
            Return Me.mLotto
        End Get
        Set(ByVal value As String)
            Me.mLotto = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Me.RefImmobile
    End Function
    ''' <summary>
    ''' The holder list is created here, so ElencoTitolarita is an empty list rather than Nothing
    ''' unless a caller replaces it.
    ''' </summary>
    Public Sub New()
        Me.mElencoTitolartia = New List(Of TitolaritaSoggetto)
    End Sub
End Class
