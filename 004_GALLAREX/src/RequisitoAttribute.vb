''' <summary>
''' Attribute for classes that stores one requirement identifier, set through the constructor and
''' readable through IdRequisito.
''' </summary>
<AttributeUsage(AttributeTargets.Class)> _
Public Class RequisitoAttribute
    Inherits Attribute

    Private _IdRequisito As String
    Public Property IdRequisito() As String
        Get
            Return _IdRequisito
        End Get
        Set(ByVal value As String)
            _IdRequisito = value
        End Set
    End Property

    Public Sub New(IdRequisito As String)
        Me.IdRequisito = IdRequisito
    End Sub
End Class
