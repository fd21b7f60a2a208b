' The parts import these namespaces; no member of them is called.
Namespace Orm.Extensions
    Friend Module OrmExtensions
    End Module
End Namespace

Namespace Orm.OrmManager
    Friend Module OrmManagerModule
    End Module
End Namespace
