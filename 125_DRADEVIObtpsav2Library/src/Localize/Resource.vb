' Looks up localised strings through a shared ResourceManager over the resource set named Resource
' in the assembly given to init, which must run before any lookup. GetResource tries the current
' UI culture, then en-US, and returns the key itself when neither has an entry. The
' GetResourceMessage and GetResourceMenu overloads only build keys from a default namespace, a
' sender's type, a base namespace or a form type. This class keeps its own manager and culture
' state, separate from CResourceUtility, so each class needs its own init call.
Imports System
Imports System.Resources
Imports System.Globalization
Imports System.Reflection

Namespace Localize
''' <summary>
''' リソースファイルからリソース文字列を取得するクラス
''' </summary>
''' <remarks></remarks>
Public Class Resource
    'カルチャー情報（ロケール名）取得
    Private Shared myCultureInfo As CultureInfo = New CultureInfo(CultureInfo.CurrentUICulture.Name)

    'デフォルトのカルチャー情報を生成(英語）
    Private Shared myCultureInfoDefault As CultureInfo = New CultureInfo("en-US")

    'リソースマネージャー
    Private Shared myResourceManager As ResourceManager

    ' Defaultは、英語のリソースを返すフラグ
    Private Shared myDefault As Boolean

    ' プロパティに設定する名前のネームスペース名
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.PSA.Message."

#Region "init"
    ''' <summary>
    ''' initialization
    ''' </summary>
    ''' <param name="_Assembly"></param>
    ''' <remarks></remarks>
    Public Shared Sub init(ByVal _Assembly As Assembly)
        ' リソースマネージャーを生成
        myResourceManager = New ResourceManager("Resource", _Assembly)
    End Sub
#End Region

#Region "GetResource"
    ''' <summary>
    ''' GetResource
    ''' </summary>
    ''' <param name="strResourceCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResource(ByVal strResourceCode As String) As String
        Dim strResult As String

        ' While myDefault is False, its initial value, lookups start with the culture taken from
        ' CurrentUICulture when the type was first used; later changes to that culture are not
        ' seen.
        If Not myDefault Then


            ' 指定されたカルチャーのリソース文字列を取得

            strResult = GetResourceTran(myCultureInfo, strResourceCode)
            ' A missing key comes back as Nothing, which VB's = treats as equal to an empty
            ' string, so it also triggers the en-US retry.
            If strResult = "" Then
                ' 指定されたカルチャーのリソース文字列が見つからない場合は、デフォルトのカルチャーから取得

                strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
            End If
        Else
            ' デフォルトのカルチャーのリソース文字列を取得
            strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
        End If

        ' 指定されたカルチャー、デフォルトのカルチャーのいずれにもリソース文字列が存在しない場合はキー文字列を返す
        If strResult = "" Then
            ' The result is not trimmed, unlike in CResourceUtility.GetResource, so a
            ' whitespace-only entry is returned as it is.
            Return strResourceCode
        Else
            Return strResult
        End If
    End Function
#End Region

#Region "GetResourceTran"
    ''' <summary>
    ''' リソース文字列をリソースファイルから取り出す処理
    ''' </summary>
    ''' <param name="objCultureInfo"></param>
    ''' <param name="strResourceCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, ByVal strResourceCode As String) As String
        Dim stmlStringGet As String
        Try

            ' Keys shorter than five characters are left-padded with zeros before lookup, so E1
            ' becomes 000E1 and 12 becomes 00012. Longer keys, such as those GetResourceMessage
            ' builds, pass unchanged.
            stmlStringGet = myResourceManager.GetString(strResourceCode.PadLeft(5, CType("0", Char)), objCultureInfo)

            Return stmlStringGet

        Catch mme As MissingManifestResourceException
            ' Only a missing resource set is turned into a blank result; other exceptions,
            ' including the one raised when init has not run, reach the caller.
            Return ""
        End Try
    End Function
#End Region

#Region "GetResourceMessage"
    ''' <summary>
    ''' strResourceCode(キー文字列)よりリソース文字列を取得する
    ''' リソース取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="_MessageId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String

        'リソース文字列を取得
        Dim [nameSpace] As String
        ' Example: "E001" gives "DRADEVIO.PSA.Message.E001".
        [nameSpace] = DEFAULT_NAMESPACE & _MessageId

        Return GetResource([nameSpace])

    End Function

    ''' <summary>
    ''' strResourceCode(キー文字列)よりリソース文字列を取得する
    ''' リソース取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="_Sender">呼び出し元</param>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String

        'リソース文字列を取得
        Dim [nameSpace] As String = _Sender.GetType.FullName & ".Message." & _MessageId

        ' Example: a sender of type App.MainForm with ID E001 uses key App.MainForm.Message.E001;
        ' a Nothing sender cannot be used, because its type is read.
        Return GetResource([nameSpace])

    End Function

    ''' <summary>
    ''' リソース文字列取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="baseNameSpace">基準となる名前空間</param>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String

        'リソース文字列を取得
        Dim [nameSpace] As String
        ' Nothing or "" gives "DRADEVIO.PSA.Message.E001" for "E001".
        If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
            'デフォルト
            [nameSpace] = DEFAULT_NAMESPACE & _MessageId
        Else

            ' Example: base App.Common with ID E001 gives key App.Common.Message.E001.
            [nameSpace] = baseNameSpace & ".Message." & _MessageId
        End If

        Return GetResource([nameSpace])

    End Function
#End Region


#Region "GetResourceMenu"
    ''' <summary>
    ''' リソース文字列取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="_form">Form object.</param>
    ''' <param name="_MenuName">メニュー名</param>
    ''' <returns>リソース文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMenu(ByVal _form As System.Windows.Forms.Form, ByVal _MenuName As String) As String

        'リソース文字列を取得
        Dim [nameSpace] As String

        ' Example: menu mnuFile on form type App.MainForm uses key App.MainForm.mnuFile.
        [nameSpace] = _form.GetType.FullName & "." & _MenuName

        Return GetResource([nameSpace])

    End Function
#End Region

End Class

End Namespace
