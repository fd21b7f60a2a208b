Imports Microsoft.Win32

Public Class Gallarex
    Public Const NomeProdotto = "Gepra"
    Public Const PathConfig = "SOFTWARE\Pellazo\"

    Public Const GALLAREX_ACCESS_PASSWORD = "<password>"

    Public Shared ReadOnly Property Enterprise() As Boolean
        Get
            ' CreateSubKey creates the key when it is absent. Enterprise is True only when
            ' GALLAREXEnterprise equals "1".
            Dim myReg As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Pellazo\" & NomeProdotto)
            Return (myReg.GetValue("GALLAREXEnterprise") IsNot Nothing AndAlso myReg.GetValue("GALLAREXEnterprise") = "1")
        End Get
    End Property
End Class
