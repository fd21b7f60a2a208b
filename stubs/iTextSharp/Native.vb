' Stand-in for iTextSharp: reaches the types of iTextSharp.LGPLv2.Core (a port of iTextSharp 4.1.6),
' which share their names with the stand-in's own and so are used late-bound.
Imports System.Reflection

Namespace iTextSharp.text

    ''' <summary>A stand-in object backed by an object of iTextSharp.LGPLv2.Core.</summary>
    Friend Interface INative
        ReadOnly Property Native As Object
    End Interface

    Friend Module Lgpl

        Private ReadOnly Library As Assembly = Assembly.Load("iTextSharp.LGPLv2.Core")

        ''' <summary>A new object of the library's type named (e.g. "Table", "pdf.PdfPTable").</summary>
        Public Function Create(typeName As String, ParamArray args As Object()) As Object
            Return Activator.CreateInstance(LibraryType(typeName), args)
        End Function

        ''' <summary>Calls a Shared method of the library's type named.</summary>
        Public Function CallShared(typeName As String, method As String, ParamArray args As Object()) As Object
            Try
                Return LibraryType(typeName).InvokeMember(method, BindingFlags.InvokeMethod Or BindingFlags.Public Or BindingFlags.Static, Nothing, Nothing, args)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                Throw ex.InnerException
            End Try
        End Function

        Public Function NativeOf(value As Object) As Object
            If value Is Nothing Then Return Nothing
            Return CType(value, INative).Native
        End Function

        Private Function LibraryType(typeName As String) As Type
            Return Library.GetType("iTextSharp.text." & typeName, True)
        End Function
    End Module

End Namespace
