' Runs the authentication plugin in a separate wrapper process and exchanges data with it through
' .NET Remoting over IPC. ShowDialog starts the wrapper from the registry-derived install folder
' and registers an IPC client channel. It obtains a proxy to a remote object at a fixed URI and
' retries writing inputs until the wrapper answers. It then polls for completion while pumping UI
' messages, and copies authData back only when ReadResult is true. The parent form is disabled for
' the whole exchange, and the channel is unregistered and the process handle disposed on every
' exit path. GetMainForm and IsInstalled do in-process loading and an existence check of the
' plugin executable; ShowDialog uses neither.
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Ipc


''' <summary>
''' 生体認証プラグインを呼び出すクラス。
''' </summary>
''' <remarks></remarks>
Public Class CBiometricPlugin2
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
    Private Const EXEFILENAME As String = "\BiometricPlugin102.exe"
    ''' <summary>
    '''  レジストリキーパス
    ''' </summary>
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
    ''' <summary>
    ''' The wrapper executable, not the plugin, is what ShowDialog starts. The fixed argument is
    ''' passed to it unchanged.
    ''' </summary>
    Private Const WRAPPER_EXENAME As String = "\BiometricWrapper.exe"
    Private Const WRAPPER_EXE_ARG As String = "DATAADMIN-ExecuteBiometricPlugin"

    ''' <summary>
    ''' The loop runs 0 To MAX_RETRY, giving 21 attempts with 200 ms pauses, or roughly 4.2 seconds
    ''' plus call time, before giving up.
    ''' </summary>
    Private Const MAX_RETRY As Integer = 20

    ''' <summary>
    ''' 生体認証を実行した後に戻ってくる認証データ(Composite)
    ''' </summary>
    ''' <remarks></remarks>
    Private m_AuthData As Hashtable
    Private m_BasePath As String

    Sub New()
        m_BasePath = getInstallBasePath()
    End Sub


    ''' <summary>
    ''' Returns "" when the key is absent, and Convert.ToString turns a missing value into "" too.
    ''' Both exe paths then reduce to bare backslash-prefixed file names.
    ''' </summary>
    Private Function getInstallBasePath() As String
        '/*----------------------------------------------------*/
        '/*	生体認証管理ツールのパスをレジストリから取得    */
        '/*  HKEY_LOCAL_MACHINE\SOFTWARE\DRADEVIO\PSDAV2*/
        '/*                AU102Path      */
        '/*----------------------------------------------------*/
        Dim keyPSDAV2 As RegistryKey = _
                 Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If (keyPSDAV2 Is Nothing) Then
            Return ""
        End If
        Dim sRet As String = _
                Convert.ToString(keyPSDAV2.GetValue("AU102Path"))
        keyPSDAV2.Close()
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
        Dim data As DRADEVIO.bt.Library.UserAuth.BiometricWrapper.BiometricRemoteObject = Nothing
        Dim proc As Process = Nothing
        Dim mCcc As IpcClientChannel = Nothing
        Dim result As Boolean = False

        Try
            Dim psi As New ProcessStartInfo()
            psi.FileName = getWrapperExe()
            psi.Arguments = WRAPPER_EXE_ARG
            psi.UseShellExecute = False
            ' UseShellExecute False launches the file directly rather than through the shell.
            proc = Process.Start(psi)

            ' Ipcチャンネル生成
            mCcc = New IpcClientChannel
            ' Registration is global to the AppDomain. Unregistering in Finally is what lets a
            ' later call register a new channel again.
            ChannelServices.RegisterChannel(mCcc, True)

            ' リモートオブジェクト生成
            data = DirectCast(Activator.GetObject( _
                        GetType(BiometricWrapper.BiometricRemoteObject), _
                        "ipc://DATAADMIN-IpcBiometric/DATAADMIN-psdaBioData"), _
                        BiometricWrapper.BiometricRemoteObject)
            Dim count As Integer = 0
            ' Every attempt rewrites all inputs and sets isClientConnect last, so the host sees
            ' complete data when the flag appears. A failed write is swallowed, followed by a 200
            ' ms sleep before the next try.
            For count = 0 To MAX_RETRY
                Try
                    ' 生体認証ラッパー呼び出し
                    parent.Enabled = False
                    data.authData = m_AuthData
                    data.RegPathKey = PATH_REG_KEY
                    data.StartPosition_Top = parent.Top
                    data.StartPosition_Left = parent.Left
                    data.isClientConnect = True
                    Exit For
                Catch ex As Exception
                End Try
                Threading.Thread.Sleep(200)
            Next count
            ' Exit For leaves count at 20 or less. Only exhausting the loop leaves it at MAX_RETRY
            ' + 1, that is 21.
            If (count > MAX_RETRY) Then
                proc.Kill()
                parent.Enabled = True
                Return False
            End If
            ' Each read of isServerEnd is a remote call. DoEvents keeps the disabled parent
            ' repainting, and a remote failure here jumps to the Catch.
            Do
                If data.isServerEnd Then
                    Exit Do
                End If
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            Loop

            ' On a false ReadResult, m_AuthData keeps the caller's input Hashtable.
            result = data.ReadResult
            If result Then
                m_AuthData = data.authData
            End If

            ' Tells the wrapper its results have been read so it can shut down.
            data.isClientPreDisconnect = True
            parent.Enabled = True
            Return result
        Catch ex As Exception
            ' The parent is disabled only inside the retry loop, after the process exists, so
            ' re-enabling is tied to proc being set. A failing Kill, for example on an already
            ' exited process, is ignored.
            If Not proc Is Nothing Then
                Try
                    proc.Kill()
                Catch
                End Try
                parent.Enabled = True
            End If
            Return False
        Finally
            If Not mCcc Is Nothing Then
                ChannelServices.UnregisterChannel(mCcc)
            End If
            If Not proc Is Nothing Then
                proc.Dispose()
            End If
        End Try
    End Function


    ''' <summary>
    ''' 生体認証プラグインのメインフォームを取得する
    ''' </summary>
    ''' <returns>プラグインのメインフォーム</returns>
    ''' <remarks></remarks>
#Disable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
#Disable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
#Disable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
    ''' <summary>
    ''' Shared and independent of the registry path, so it loads whatever path it is given. It is
    ''' the same direct-Form-subclass rule: the first match wins, and any exception yields Nothing.
    ''' </summary>
    Public Shared Function GetMainForm(ByVal _FullPath As String) As Form
#Enable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
#Enable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
#Enable Warning BC42105 ' 関数にすべてのコード パスでは値を返すとは限りません
        Dim asm As [Assembly]
        Dim frm As Form
        Try
            asm = [Assembly].LoadFrom(_FullPath)
            For Each t As Type In asm.GetTypes()
                If (t.IsClass AndAlso t.IsPublic AndAlso Not t.IsAbstract _
                    AndAlso Not t.BaseType Is Nothing _
                    AndAlso t.BaseType.FullName.Equals("System.Windows.Forms.Form")) Then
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
        ' Checks the plugin executable, not the wrapper that ShowDialog actually launches.
        Dim app_path As String = getAppPath()
        Dim finfo As New IO.FileInfo(app_path)
        Return finfo.Exists()
    End Function

    Private Function getAppPath() As String
        Dim app_path As String = m_BasePath & Me.EXEFILENAME
        Return app_path
    End Function

    Private Function getWrapperExe() As String
        Dim app_path As String = m_BasePath & Me.WRAPPER_EXENAME
        Return app_path
    End Function

End Class
