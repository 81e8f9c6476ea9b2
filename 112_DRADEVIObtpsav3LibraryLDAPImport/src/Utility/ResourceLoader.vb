' Looks up localized strings in the resource set named Resource inside a given assembly, for one
' culture chosen when the object is built. Each lookup tries that culture first and retries with
' English when the first call throws. As a last resort it returns the key itself, so the lookup
' does not pass an exception on to the caller. The overloads differ only in how the key is formed,
' or in whether a caller default replaces the lookup.
Imports System.Globalization
Imports System.Reflection
Imports System.Resources

Namespace Utility
    Friend Class ResourceLoader
        '----------------------------------------------------------------------------------------------------
        '　機能：メンバー変数宣言
        '----------------------------------------------------------------------------------------------------
        Private resMan As ResourceManager
        ''' <summary>
        ''' currCulture is tried first in every lookup; currCultureEN is the fallback used only
        ''' after that first attempt throws.
        ''' </summary>
        Private currCulture As CultureInfo
        Private currCultureEN As CultureInfo

        '----------------------------------------------------------------------------------------------------
        '　機能：メンバー定数宣言
        '----------------------------------------------------------------------------------------------------
        Private Const RESOURCE_NAME As String = "Resource"
        Private Const ROOT_NAME_SPACE As String = "DRADEVIO.bt.psa.v3"

        '*********************************************************************************
        '　機能：コンストラクタ
        '　引数：asm         (I)   アセンブリ 
        '       cultureName  (I)   カルチャー名 空文字の場合は現在のカルチャー名を使用する
        ' 戻り値：なし
        '　機能説明：リソースマネージャ、カルチャーインスタンス生成
        '*********************************************************************************
        Friend Sub New(ByVal asm As Assembly, ByVal cultureName As String)
            ' The ResourceManager only records the base name and assembly here; resources are read
            ' when GetString is first called.
            resMan = New ResourceManager(RESOURCE_NAME, asm)
            ' cultureName must not be Nothing because its Length is read. An empty name picks the
            ' current UI culture, and an unknown name makes the CultureInfo constructor throw.
            If cultureName.Length = 0 Then
                currCulture = New CultureInfo(CultureInfo.CurrentUICulture.Name)
            Else
                currCulture = New CultureInfo(cultureName)
            End If
            currCultureEN = New CultureInfo("en")
        End Sub

        '----------------------------------------------------------------------------------------------------
        '　機能：キャッシュされたリソース文字列を返す
        '　Param(I)：id        リソースID 
        '　Return　：リソース文字列
        '----------------------------------------------------------------------------------------------------
        Friend Function [GetString](ByVal id As String) As String
            Dim resStr As String

            Try
                ' The fallbacks run only when this call throws, such as when no resource set can
                ' be found. A lookup that simply finds no entry for id returns its result without
                ' reaching them.
                resStr = resMan.GetString(id, currCulture)
            Catch ex As System.Exception
                Try
                    'Ja相当の定義ファイルが無ければEnで再取得する
                    resStr = resMan.GetString(id, currCultureEN)
                Catch ex2 As System.Exception
                    'Enの定義ファイルがないければ無理やり返す
                    resStr = id
                End Try
            End Try

            [GetString] = resStr
        End Function
        '----------------------------------------------------------------------------------------------------
        '　機能：キャッシュされたリソース文字列を返す
        '　Param(I)：id        リソースID 
        '　Param(I)：defStr    デフォルト文字列
        '　Return　：リソース文字列
        '----------------------------------------------------------------------------------------------------
        Friend Function [GetString](ByVal id As String, ByVal defStr As String) As String
            Dim resStr As String
            ' A non-empty defStr wins outright and no resource is read; for example,
            ' GetString("X", "Cancel") returns "Cancel". Only an empty default goes through the
            ' same fallback chain as the one-argument overload, and defStr must not be Nothing.
            If defStr.Length = 0 Then
                Try
                    resStr = resMan.GetString(id, currCulture)
                Catch ex As System.Exception
                    Try
                        'Ja相当の定義ファイルが無ければEnで再取得する
                        resStr = resMan.GetString(id, currCultureEN)
                    Catch ex2 As System.Exception
                        'Enの定義ファイルがないければ無理やり返す
                        resStr = id
                    End Try
                End Try
            Else
                resStr = defStr
            End If

            [GetString] = resStr
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：キャッシュされたリソース文字列を返す
        '　Param(I)：strNamespace  リソースID(名前空間部分) 
        '　Param(I)：intNumber     リソースID(連番部分）
        '　Return　：リソース文字列
        '----------------------------------------------------------------------------------------------------
        Friend Function [GetString]( _
        ByVal strNamespace As String, _
        ByVal intNumber As Integer) As String
            Dim resStr As String
            Try
                ' The key is the namespace, a dot and the number padded to five digits, so ("Msg",
                ' 12) looks up "Msg.00012". Numbers longer than five digits are kept whole.
                resStr = resMan.GetString(strNamespace & "." & intNumber.ToString().PadLeft(5, "0"c), currCulture)
            Catch ex As System.Exception
                Try
                    'Ja相当の定義ファイルが無ければEnで再取得する
                    resStr = resMan.GetString(strNamespace & "." & intNumber.ToString().PadLeft(5, "0"c), currCultureEN)
                Catch ex2 As System.Exception
                    'Enの定義ファイルがないければ無理やり返す
                    resStr = strNamespace & "." & intNumber.ToString().PadLeft(5, "0"c)
                End Try
            End Try
            ' After both lookups throw, the built key itself is returned, so the caller sees text
            ' such as "Msg.00012".
            [GetString] = resStr
        End Function
    End Class
End Namespace
