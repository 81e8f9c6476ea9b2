' Keeps one help path in a shared field for the whole process, so a value set through HelpPath by
' one caller is what every later reader gets. Until something sets it, the getter returns Nothing.
Namespace Utility
    Friend Class HelpUtl
        '----------------------------------------------------------------------------------------------------
        ' メンバー変数宣言
        '----------------------------------------------------------------------------------------------------
        Private Shared myHelpPath As String

        '----------------------------------------------------------------------------------------------------
        '　機能：ヘルプパスを保持するシェアードプロパティ
        '----------------------------------------------------------------------------------------------------
        Friend Shared Property HelpPath() As String
            Get
                HelpPath = CType(myHelpPath, String)
            End Get
            Set(ByVal Value As String)
                myHelpPath = CType(Value, String)
            End Set
        End Property
    End Class
End Namespace
