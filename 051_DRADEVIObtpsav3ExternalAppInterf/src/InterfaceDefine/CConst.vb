' Holds the fixed display names of four external utility applications as public string constants.
Namespace InterfaceDefine
    Public Class CConst
        Public Const APP_HDD As String = "HDD Backup Utility"
        Public Const APP_CPU As String = "Copy Protection Utility"
        Public Const APP_FMU As String = "Font Management Utility"
        Public Const APP_LOG As String = "Log Management Utility"
    End Class
End Namespace
