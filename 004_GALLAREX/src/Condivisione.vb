''' <summary>
''' Declares what is needed to create a network share by calling NetShareAdd in netapi32.dll. A
''' SHARE_INFO_2 holds the share name, type, remark, permission bits, use limits, local path and
''' password, and is passed by reference with level 2. Permission values are bit flags: ACCESS_ALL
''' (127) is 1+2+4+8+16+32+64. The call returns a status matching NetError, and parm_err receives
''' the index of the offending field when a parameter is rejected.
''' </summary>
Public Class Condivisione

    Public Structure SHARE_INFO_2
        Public shi2_netname As String
        Public shi2_type As ShareType
        Public shi2_remark As String
        Public shi2_permissions As SharePermissions
        Public shi2_max_uses As Integer
        Public shi2_current_uses As Integer
        Public shi2_path As String
        Public shi2_passwd As String
    End Structure

    Public Enum SharePermissions As Integer
        ACCESS_NONE = 0
        ACCESS_READ = 1
        ACCESS_WRITE = 2
        ACCESS_CREATE = 4
        ACCESS_EXEC = 8
        ACCESS_DELETE = 16
        ACCESS_ATRIB = 32
        ACCESS_PERM = 64
        ACCESS_ALL = 127
        ACCESS_GROUP = 32768
    End Enum

    Public Enum ShareType As Integer
        Disk = &H0
        Printer = &H1
        Device = &H2
        IPC = &H3
        Special = &H80000000
    End Enum

    Public Enum NetError As Integer
        NERR_Success = 0
        ERROR_ACCESS_DENIED = 5
        ERROR_INVALID_PARAMETER = 87
        ERROR_INVALID_NAME = 123
        ERROR_INVALID_LEVEL = 124
        NERR_BASE = 2100
        NERR_UnknownDevDir = (NERR_BASE + 16)
        NERR_RedirectedPath = (NERR_BASE + 17)
        NERR_DuplicateShare = (NERR_BASE + 18)
        NERR_BufTooSmall = (NERR_BASE + 23)
    End Enum

    Public Declare Unicode Function NetShareAdd Lib "netapi32.dll" (ByVal servername As String, ByVal level As Integer, ByRef buf As SHARE_INFO_2, ByRef parm_err As Integer) As Integer

End Class
