Namespace AccertaTu.Data
    ''' <summary>Connections the library works on, assigned by the program that uses it.</summary>
    Public NotInheritable Class Declarations
        ''' <summary>The cadastre database (the program's own OrmDb instance).</summary>
        Public Shared DbCatasto As Orm.Data.OrmDb
    End Class
End Namespace
