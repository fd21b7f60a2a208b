''' <summary>
''' Holds one holding of the declaring subject, namely its lot, holding type, share and right, all
''' as strings. It also keeps a reference to the DataRow it is tied to, so edits made through that
''' row stay visible here. The string fields have no initializer and start as Nothing.
''' </summary>
Public Class TitolaritaDichiarante
    Private mLotto As String
    Public Property Lotto() As String
        Get
            Return Me.mLotto
        End Get
        Set(ByVal value As String)
            Me.mLotto = value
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

    Private mDiritto As String
    Public Property Diritto() As String
        Get
            Return Me.mDiritto
        End Get
        Set(ByVal value As String)
            Me.mDiritto = value
        End Set
    End Property

    Private mRigaAssociata As DataRow
    Public Property RigaAssociata() As DataRow
        Get
            Return Me.mRigaAssociata
        End Get
        Set(ByVal value As DataRow)
            Me.mRigaAssociata = value
        End Set
    End Property
End Class
