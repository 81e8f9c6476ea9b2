' Implements the HID card-reader plugin, which loads a reader assembly from an install directory
' stored in the registry and shows its wait form modally to read one card. CreateInstance fixes
' all properties and offers only the HID card type. GetCardID repeats the installation check
' through the stored registry path before loading the library from AppPath. Unlike the AU-201
' plugin, no parameter table is passed to the form; the result table is whatever the form leaves
' in Tag. IsTargetConfigData claims a configuration block by the reader name at offset 100.
Imports Microsoft.Win32
Imports System.Reflection
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Namespace AuthDeviceControl.BasicType
''' <summary>
''' HID(AU-201H)認証機器用の認証デバイスプラグインクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthDevicePlugin_AU201H
    Inherits CAuthDevicePlugin

#Region "定数定義"
    ''' <summary>レジストリキー名</summary>
    Private Const REG_KEY_NAME As String = "AU201HPath"

    ''' <summary>ライブラリ名</summary>
    Private Const CONST_LIBRARY_NAME As String = "HIDCardAPI.dll"

    ''' <summary>読み込みフォームクラス</summary>
    Private Const CONST_READ_FORM_CLASS As String = "DRADEVIO.bt.psda.Library.HIDAPI.WaitCardWindow"

    ''' <summary>プラグインのバージョン</summary>
    Private Const CONST_VERSION As String = "2.1.0"
#End Region

#Region "内部パラメーター設定解析用定数定義"
    ''' <summary>リーダー名の設定インデックス</summary>
    Private Const CONFIG_INDEX_READERNAME As Integer = &H64

    ''' <summary>カード種類数の設定インデックス</summary>
    Private Const CONFIG_VALUE_CARDTYPE As Byte = &H50

    ''' <summary>AU-201H用リーダー名</summary>
    Private Const CONFIG_VALUE_READERNAME As String = "CDMN"

#End Region

    ''' <summary>プラグインが参照するレジストリパス保存変数</summary>
    Private m_RegPath As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' プラグインがインストールされているかをチェックする。
    ''' </summary>
    ''' <param name="RegPath">チェックするレジストリパス</param>
    ''' <returns>True:インストールされている,False:インストールされていない</returns>
    ''' <remarks>Pluginの初期化時にPluginAuthenticationDeviceMasterから呼ばれる。</remarks>
    Public Shared Function IsInstalled(ByVal RegPath As String) As Boolean

        ' An empty install path from a missing registry key leaves only the library name, which
        ' FileInfo resolves against the current directory.
        Dim AppFullPath As String = Path.Combine(getInstallBasePath(RegPath), CONST_LIBRARY_NAME)
        Dim oFile As FileInfo = New FileInfo(AppFullPath)
        Return oFile.Exists

    End Function

    ''' <summary>
    ''' HID認証/登録プラグインのインスタンスを生成する。
    ''' </summary>
    ''' <param name="RegPath">レジストリパス</param>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function [CreateInstance](ByVal RegPath As String) As CAuthDevicePlugin_AU201H

        Dim _cls As New CAuthDevicePlugin_AU201H

        ' Kept so GetCardID can recheck installation on each read; AppPath below is resolved once
        ' and is what the library is loaded from.
        _cls.m_RegPath = RegPath

        '各プロパティを設定
        _cls.ID = ID_AU_201H
        _cls.Version = CONST_VERSION
        _cls.PluginName = CAuthDevicePlugin_AU201H.ID_AU_201H
        _cls.LibraryName = CONST_LIBRARY_NAME
        _cls.ReadFormClass = CONST_READ_FORM_CLASS
        _cls.AppPath = getInstallBasePath(RegPath)

        'カードの種類について設定
        _cls.SupportCardList.Add(New CCardInfo_HID)

        Return _cls

    End Function

    ''' <summary>
    ''' カードのIDを取得する
    ''' </summary>
    ''' <param name="parent">呼び出し元のフォームを指定してください</param>
    ''' <returns>成功:True 失敗False</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form,
                                         ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType),
                                         ByVal Config As String,
                                         ByVal TimeOut As Integer) As Boolean

	    ' Javaからパラメータを受け取る
	    Dim prmHash As New Hashtable
        Dim loadedAssembly As Assembly

        Try
            'Plugin.xmlに記載があるもののインストールされていない場合にエラーとなる
            If IsInstalled(m_RegPath) = False Then
                ReadResult = ReadResultEnum.NotInstalledError
                Return False
            End If

            'パラメータエラー
            If ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0 Then
                ReadResult = ReadResultEnum.ParameterError
                Return False
            Else
                ' No upper limit on the list size applies here; the types only gate the request,
                ' since the list is never passed to the form.
                For Each cardt As CCardTypeInfo.ECardType In ReadCardTypeList
                    If IsSupportCardType(cardt) = False Then
                        ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next
            End If

            Dim target As String = Path.Combine(AppPath, CONST_LIBRARY_NAME)
            Dim readForm As Form
            Try
                ' A missing or unloadable library ends with CreatePluginInstanceError rather than
                ' the generic unexpected error.
                loadedAssembly = Assembly.LoadFrom(target)
            Catch ex As Exception
                ReadResult = ReadResultEnum.CreatePluginInstanceError
                Return False
            End Try

            Try
                ' フォームのクラス型を指定してインスタンス生成
                Dim iTargetType As System.Type = loadedAssembly.GetType(ReadFormClass)
                ' GetType returns Nothing for an unknown class name and FullName then throws,
                ' which ends as CreatePluginInstanceError like a failed load; a created object
                ' that is not a Form fails the cast the same way.
                readForm = CType(loadedAssembly.CreateInstance(iTargetType.FullName), Form)
            Catch ex As Exception
                ReadResult = ReadResultEnum.CreatePluginInstanceError
                Return False
            End Try

            '実行！！
            Dim Result As DialogResult
            Try
                ' No table is placed in Tag, so prmHash is replaced by whatever the form stores
                ' there; if Tag stays Nothing, the StatusString lookup throws and the outer Catch
                ' reports UnexpectedError.
                Result = readForm.ShowDialog(parent)

                '実行結果の取得
                prmHash = CType(readForm.Tag, Hashtable)
            Finally
                readForm.Dispose()
            End Try
            Dim Status As String = DirectCast(prmHash("StatusString"), String)

            ReadResult = ReadResultEnum.None
            ResultMessage = DirectCast(prmHash("StatusString"), String)

            If Result = DialogResult.OK Then

                ' The ID key is looked up upper-cased and the value is used as a String as is,
                ' with no conversion through a card info class; the card type is always set to
                ' Hid.
                ReadCardID = DirectCast(prmHash(LOADABLE_PRMLIST_CARDID.ToUpper()), String)
                ReadCardType = CCardTypeInfo.ECardType.Hid

                ReadResult = ReadResultEnum.Success

            Else

                ' Code 902 and every other code give the same ReadError, so the numeric code is
                ' not passed on.
                Select Case DirectCast(prmHash("StatusCode"), Integer)
                    Case 902
                        ReadResult = ReadResultEnum.ReadError
                    Case Else
                        ReadResult = ReadResultEnum.ReadError
                End Select

                Return False

            End If
        Catch ex As Exception
            ' A Tag that is not a Hashtable, or a table value of an unexpected type, also ends
            ' here.
            ReadResult = ReadResultEnum.UnexpectedError
            Return False
        Finally
            loadedAssembly = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Javaへ渡されるプラグイン用パラメータ設定データを確認し、自身が解析する設定かどうかを判断します。
    ''' </summary>
    ''' <param name="config">プラグイン用パラメータ設定データ</param>
    ''' <returns>True:自身が解析する設定 False:自身が解析する設定ではない</returns>
    ''' <remarks></remarks>
    Public Overrides Function IsTargetConfigData(ByVal config As Byte()) As Boolean

        Dim ReaderNameArray As Byte() = New Byte(3) {}

        Dim ReaderName As String = ""

        Try
            '引数のデータが存在しているか
            If config.Length > CONFIG_INDEX_READERNAME Then
                ' Offsets 100 to 103 (&H64) hold the reader name; a block of 101 to 103 bytes
                ' makes Array.Copy throw, and the Catch returns False.
                Array.Copy(config, CONFIG_INDEX_READERNAME, ReaderNameArray, 0, 4)

                ReaderName = Encoding.ASCII.GetString(ReaderNameArray)

                ' Only the single AU-201H reader name is accepted; every other case falls through
                ' to False.
                If CONFIG_VALUE_READERNAME.Equals(ReaderName) Then

                    Return True

                End If

            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' プラグインがインストールされているレジストリから認証プラグインのインストールディレクトリを取得する。
    ''' </summary>
    ''' <param name="RegPath">参照するレジストリパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function getInstallBasePath(ByVal RegPath As String) As String

        ' Same lookup as the AU-201 plugin but reading the AU201HPath value; a missing key, or a
        ' missing value through Convert.ToString, yields an empty string.
        Using akey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath, False)

            If akey Is Nothing Then
                Return ""
            End If

            Dim sPath As String = Convert.ToString(akey.GetValue(REG_KEY_NAME))

            Return sPath
        End Using

    End Function
End Class
End Namespace
