Imports System.Globalization
Imports System.Resources

Namespace Utility
Friend Class ResourceLoader
#Region "変数"
    'リソースマネージャ
    Private resMan As System.Resources.ResourceManager
    ' 現在のカルチャ
    Private currCulture As System.Globalization.CultureInfo
    ' 現在のカルチャが"Englishの" カルチャ
    Private currCultureEN As System.Globalization.CultureInfo
#End Region

#Region "定数"
    '作成リソースファイル
    Private Const RESOURCE_NAME As String = "Resource"
    'ルート名前名
    Private Const ROOT_NAME_SPACE As String = "DRADEVIO.bt.psa.v2"

#End Region

#Region "コンストラクタ"
    ' コンストラクタ
    Friend Sub New(ByVal asm As System.Reflection.Assembly, ByVal cultureName As String)
        ' Looks up the "Resource" resource set inside asm.
        resMan = New ResourceManager(RESOURCE_NAME, asm)

        ' CultureNameが空文字の場合、OSの言語設定を取得
        If cultureName.Length = 0 Then
            ' An empty cultureName uses the current UI culture. A Nothing name throws on .Length,
            ' and an unknown name throws from CultureInfo.
            currCulture = New CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
        Else
            ' カルチャの取得
            currCulture = New CultureInfo(cultureName)
        End If
        ' "Englishの "カルチャの取得
        currCultureEN = New CultureInfo("en")

    End Sub
#End Region

#Region "リソース読込関数"
    '*****************************************************************************
    'メソッド名　：GetString
    'コメント　　：カルチャ名でリソース文字列を取得
    '            　なければ、デフォルト(英語)を取得
    '            　英語にもない場合、引数値を返却
    '引数　　　　：string : id
    '戻り値　　　：string id文字列
    '*****************************************************************************
    Friend Function GetString(ByVal id As String) As String
        Dim rString As String

        Try
            ' ResourceManager.GetString returns Nothing for a missing key after trying parent
            ' cultures, rather than throwing. The English lookup and the id fallback run when the
            ' result is Nothing or when the lookup throws, for example when no resource set is found.
            rString = resMan.GetString(id, currCulture)
            If rString Is Nothing Then rString = resMan.GetString(id, currCultureEN)
            If rString Is Nothing Then rString = id
        Catch ex As System.Exception

            Try
                rString = resMan.GetString(id, currCultureEN)
                If rString Is Nothing Then rString = id
            Catch ex2 As System.Exception
                rString = id
            End Try
        End Try
        Return rString
    End Function
    '*****************************************************************************
    'メソッド名　：GetString
    'コメント　　：カルチャ名でリソース文字列を取得
    '            　なければ、デフォルト(英語)を取得
    '            　英語にもない場合、defStr
    '引数　　　　：string : id, defStr
    '戻り値　　　：string id文字列
    '*****************************************************************************
    Friend Function GetString(ByVal id As String, ByVal defStr As String) As String
        Dim rString As String

        ' A non-empty defStr is returned as it is, with no lookup. Only an empty one falls back to
        ' the same lookup as GetString(id).
        If defStr.Length = 0 Then
            Try
                rString = resMan.GetString(id, currCulture)
            Catch ex As System.Exception
                Try
                    rString = resMan.GetString(id, currCultureEN)
                Catch ex2 As System.Exception
                    rString = id
                End Try
            End Try
        Else
            rString = defStr
        End If
        Return rString
    End Function
    '*****************************************************************************
    'メソッド名　：GetString
    'コメント　　：カルチャ名でリソース文字列を取得
    '            　英語にもない場合、strNamespace + "." + intNumber.ToString().PadLeft(5, "0") を返却
    '引数　　　　：string : id
    '戻り値　　　：string id文字列
    '*****************************************************************************
    Friend Function GetString(ByVal strNamespace As String, ByVal intNumber As Integer) As String
        ' The key is the namespace, a dot, and the number padded to five digits: ("Msg", 42)
        ' gives "Msg.00042". Longer numbers are not cut, so 123456 gives "Msg.123456".
        Return GetString(strNamespace + "." + intNumber.ToString().PadLeft(5, "0"c))
    End Function
#End Region


End Class
End Namespace
