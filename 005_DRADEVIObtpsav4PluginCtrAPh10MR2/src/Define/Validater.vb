' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Namespace Define
    ''' <summary>
    ''' 入力チェックの前提(データフォルダ、仕向け、ローカルファイル管理か、機器のアドレス)を保持する。
    ''' </summary>
    Public Class Validater

        ''' <summary>
        ''' Shared by the whole process. Until Init runs, the strings are "" and the flag is False.
        ''' </summary>
        Private Shared myDataFolderPath As String = ""
        Private Shared myMarketArea As String = ""
        Private Shared myIsLocalFileManagement As Boolean
        Private Shared myHostAddress As String = ""

        ''' <summary>
        ''' Overwrites all four values at once. A later call replaces the earlier settings for every
        ''' caller.
        ''' </summary>
        Public Shared Sub Init(ByVal strDataFolderPath As String, ByVal strMarketArea As String, ByVal blnIsLocalFileManagement As Boolean, ByVal strHostAddress As String)
            myDataFolderPath = strDataFolderPath
            myMarketArea = strMarketArea
            myIsLocalFileManagement = blnIsLocalFileManagement
            myHostAddress = strHostAddress
        End Sub

    End Class
End Namespace
