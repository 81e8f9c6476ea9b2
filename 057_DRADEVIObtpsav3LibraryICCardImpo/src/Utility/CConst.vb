' Shared application constants: startup path, name, help file name and the help file's full path.
Namespace Utility

    ''' <summary>
    ''' 定数クラス
    ''' </summary>
    Public Class CConst

        ''' <summary>アプリケーションパス</summary>
        Public Shared APP_PATH As String = Application.StartupPath

        ''' <summary>アプリケーション名</summary>
        Public Const APP_NAME As String = "psa2"

        ''' <summary>ヘルプファイル名</summary>
        Public Const HELP_FILENAME As String = "AdminToolHelp.chm"

        ''' <summary>ヘルプフォルダ</summary>
        Public Shared HELP_FOLDER As String = "{0}\Help"

        ''' <summary>
        ''' Fills {0} with APP_PATH plus the plugin runtime folder, then appends the help file name.
        ''' </summary>
        Shared Sub New()
            HELP_FOLDER = String.Format(HELP_FOLDER, APP_PATH & "\plugins\PSDA\runtime\") & "\AdminToolHelp.chm"
        End Sub

    End Class
End Namespace
