''' <summary>
''' Holds one subject's holding on a property. ConfrontaElencoTitolaritaUguali compares exactly
''' these three fields as plain strings, so a share of "50" and one of "50.0" count as different.
''' </summary>
Public Class TitolaritaSoggetto
    Private mSoggettoID As String
    Public Property SoggettoID() As String
        Get
            Return Me.mSoggettoID
        End Get
        Set(ByVal value As String)
            Me.mSoggettoID = value
        End Set
    End Property

    Private mTitolarita As String
    Public Property Titolarita() As String
        Get
            Return Me.mTitolarita
        End Get
        Set(ByVal value As String)
            Me.mTitolarita = value
        End Set
    End Property

    Private mQuota As String
    Public Property Quota() As String
        Get
            Return Me.mQuota
        End Get
        Set(ByVal value As String)
            Me.mQuota = value
        End Set
    End Property
End Class
