Imports System.Reflection

Namespace UIElement.Forms
    ''' <summary>
    ''' What the program that opens an information window carries: its product name and version
    ''' (from its project) and the constants of its RisorseGlobali (assistance contacts, version notes).
    ''' </summary>
    Friend Module ProgrammaChiamante

        Friend Function Prodotto(programma As Assembly) As String
            Dim attributo = programma.GetCustomAttribute(Of AssemblyProductAttribute)()
            Return If(attributo Is Nothing, programma.GetName().Name, attributo.Product)
        End Function

        Friend Function Versione(programma As Assembly) As Version
            Return programma.GetName().Version
        End Function

        ''' <summary>A constant of the program's RisorseGlobali ("" when it has none of that name).</summary>
        Friend Function Costante(programma As Assembly, nome As String) As String
            Dim risorse = programma.GetType(programma.GetName().Name & ".RisorseGlobali")
            Dim campo = risorse?.GetField(nome, BindingFlags.Public Or BindingFlags.Static)
            Return If(campo?.GetValue(Nothing)?.ToString(), "")
        End Function

    End Module
End Namespace
