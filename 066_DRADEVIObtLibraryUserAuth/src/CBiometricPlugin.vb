' Reads an install folder from the local-machine registry once at construction and appends a fixed
' executable name to it. It then loads that executable as an assembly and creates its first
' qualifying Form, showing it modally over the caller's form. Authentication data moves as a
' Hashtable through Form.Tag: the caller sets AuthData, ShowDialog places it on the plugin form,
' and only an OK result copies the form's Tag back into AuthData. CAuthData is a plain field
' holder. BiometricRemoteObject derives from MarshalByRefObject, so a remote client reading or
' writing its public fields is calling into the hosting process.
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' 生体認証プラグインに渡すデータ構成クラスです。
''' コンパイル順による依存を避けるため他のクラスに記述。
''' </summary>
''' <remarks></remarks>
Public Class CAuthData
    ''' <summary>
    ''' ユーザー名
    ''' </summary>
    ''' <remarks></remarks>
    Public UserName As String
    ''' <summary>
    ''' 照合レベル(規定セキュリティレベル)
    ''' </summary>
    ''' <remarks></remarks>
    Public SecurityLevel As Integer
    ''' <summary>
    ''' 照合装置指定
    ''' 0:グローバルCPU
    ''' 1:O2Micro
    ''' </summary>
    ''' <remarks></remarks>
    Public CpuType As Int32
    ''' <summary>
    ''' 初期化ベクトル(str)
    ''' </summary>
    ''' <remarks></remarks>
    Public IV As String
    ''' <summary>
    ''' 登録テンプレート
    ''' </summary>
    ''' <remarks></remarks>
    Public StoredTemplateString As String
    ''' <summary>
    ''' ユーザの登録テンプレート(FID+FVP)が一つでも存在するか
    ''' </summary>
    ''' <remarks></remarks>
    Public StoredTemplateList As System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' 生体認証結果
    ''' </summary>
    ''' <remarks></remarks>
    Public Result As Boolean
End Class

''' <summary>
''' 生体認証プラグインを呼び出すクラス。
''' </summary>
''' <remarks></remarks>
Public Class CBiometricPlugin
    ''' <summary>
    ''' ユーザー名
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_USER As String = "UserName"
    ''' <summary>
    ''' セキュリティーレベル
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_SECURITY As String = "SecurityLevel"
    ''' <summary>
    ''' CPU
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_CPU As String = "CpuType"
    ''' <summary>
    ''' 初期化ベクトル
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_IV As String = "IV"
    ''' <summary>
    ''' 登録テンプレート
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_USERTEMPLATE As String = "UserTemplate"
    ''' <summary>
    ''' 照合テンプレート
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_MATCHINGTEMPLATE As String = "MatchingTemplate"
    ''' <summary>
    ''' 登録テンプレートリスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_REGISTEREDTEMPLATELIST As String = "TemplateList"
    ''' <summary>
    ''' 結果
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DN_RESULT As String = "Result"

    ''' <summary>
    ''' 生体認証exeファイル名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const EXEFILENAME As String = "\BiometricPlugin.exe"
    ''' <summary>
    '''  レジストリキーパス
    ''' </summary>
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"

    ''' <summary>
    ''' 生体認証を実行した後に戻ってくる認証データ(Composite)
    ''' </summary>
    ''' <remarks></remarks>
    Private m_AuthData As Hashtable
    ''' <summary>
    ''' Set once by the constructor and never refreshed. An empty value leaves the plugin path as
    ''' just the backslash-prefixed file name, which resolves against the root of the current drive.
    ''' </summary>
    Private m_BasePath As String
    Sub New()
        m_BasePath = getInstallBasePath()
    End Sub



    ''' <summary>
    ''' Opens the key read-only. A missing key returns "" directly, and a missing value also yields
    ''' "" because Convert.ToString maps Nothing to an empty string.
    ''' </summary>
    Private Function getInstallBasePath() As String
        '/*----------------------------------------------------*/
        '/*	生体認証管理ツールのパスをレジストリから取得    */
        '/*  HKEY_LOCAL_MACHINE\SOFTWARE\DRADEVIO\PSDAV2*/
        '/*                AU101Path      */
        '/*----------------------------------------------------*/
        Dim keyPSDAV2 As RegistryKey = _
                 Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If (keyPSDAV2 Is Nothing) Then
            Return ""
        End If
        Dim sRet As String
        Try
            sRet = Convert.ToString(keyPSDAV2.GetValue("AU101Path"))
        Finally
            ' Closing in Finally releases the key handle even when GetValue throws; the exception
            ' still propagates to the constructor.
            keyPSDAV2.Close()
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' 入出力認証情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthData() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
            m_AuthData = value
        End Set
        Get
            Return Me.m_AuthData
        End Get
    End Property

    ''' <summary>
    ''' 生体認証プラグインを実行する(同期実行)
    ''' </summary>
    ''' <returns>実行されたか</returns>
    ''' <remarks></remarks>
    Public Function ShowDialog(ByVal parent As Form) As Boolean
        ' A missing executable returns False, the same result as a cancelled dialog, so callers
        ' cannot tell the two apart.
        If Not Me.IsInstalled Then
            Return False
        End If

        Dim app_path As String = getAppPath()
        Dim pluginForm As Form = GetMainForm(app_path)
        If pluginForm Is Nothing Then
            Return False
        End If

        ' Tag is the only input and output channel, so the plugin form must leave its result
        ' Hashtable in Tag before closing with OK.
        pluginForm.Tag = m_AuthData
        Try
            If pluginForm.ShowDialog(parent) = DialogResult.OK Then
                ' Tag is Object, so this relies on late conversion. On any result other than OK,
                ' m_AuthData keeps its earlier reference, although in-place changes to that same
                ' Hashtable would still be visible.
                m_AuthData = pluginForm.Tag
            Else
                Return False
            End If
        Finally
            ' Dispose runs on both the OK and cancel paths, but only after Tag has been read back.
            pluginForm.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 生体認証プラグインのメインフォームを取得する
    ''' </summary>
    ''' <returns>プラグインのメインフォーム</returns>
    ''' <remarks></remarks>
    Public Shared Function GetMainForm(ByVal _FullPath As String) As Form
        ' Matches only public, concrete classes whose direct base type is exactly Form, so a form
        ' derived through an intermediate class is skipped. The first match in GetTypes order
        ' wins. Any failure, including loading, type enumeration or an exception in the form's
        ' constructor, returns Nothing.
        Dim asm As [Assembly]
        Dim frm As Form
        Try
            asm = [Assembly].LoadFrom(_FullPath)
            For Each t As Type In asm.GetTypes()
                If (t.IsClass AndAlso t.IsPublic AndAlso Not t.IsAbstract _
                    AndAlso Not t.BaseType Is Nothing _
                    AndAlso t.BaseType.FullName.Equals("System.Windows.Forms.Form")) Then
                    '次でFormクラスのコンストラクタが実行される
                    frm = DirectCast(asm.CreateInstance(t.FullName), Form)
                    Return frm
                End If
            Next t
            Return Nothing
        Catch ex As Exception
            Return Nothing
        Finally
            asm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' プラグインがインストールされているか
    ''' </summary>
    ''' <returns>インストールされているか</returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean
        ' Only checks that the file exists. Whether it loads or contains a matching form is
        ' discovered later in GetMainForm.
        Dim app_path As String = getAppPath()
        Dim finfo As New IO.FileInfo(app_path)
        Return finfo.Exists()
    End Function

    Private Function getAppPath() As String
        Dim app_path As String = m_BasePath & Me.EXEFILENAME
        Return app_path
    End Function

End Class


Namespace BiometricWrapper
    ''' <summary>
    ''' クライアント側と認証データのやりとりを行うクラス
    ''' </summary>
    Public Class BiometricRemoteObject
        Inherits MarshalByRefObject

        ''' <summary>
        ''' Handshake flags shared across processes: the client sets isClientConnect after writing
        ''' its inputs, the host sets isServerEnd and ReadResult when finished, and the client sets
        ''' isClientPreDisconnect once it has read the results.
        ''' </summary>
        Public isClientConnect As Boolean = False
        Public isServerEnd As Boolean = False
        Public isClientPreDisconnect As Boolean = False
        Public authData As New Hashtable
        Public StartPosition_Top As Integer = 0
        Public StartPosition_Left As Integer = 0
        Public RegPathKey As String = String.Empty
        Public ReadResult As Boolean = False

        ' クラスがリモートコミュニケーションを使用する場合は、インタフェースを使用してください。
        ' オブジェクトの有効期間と関係のある設定については、MarshalByRefObject のドキュメントを参照してください。

    End Class
End Namespace
