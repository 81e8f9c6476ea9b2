' Builds an authentication-restore result entirely from device data already held in memory;
' nothing here opens a connection to the device. Execute copies the target device into the result,
' snapshots its DeviceDataB02 into the base-class field m_BeforeDeviceData, then calls
' WriteDeviceInfo, which moves the restore authentication from DeviceData into DeviceDataB02,
' marks counters for clearing, optionally takes the refer-licence setting and drops the user or
' track list that the simple authentication mode does not use. Execute then assembles the result's
' DeviceDataB01, DeviceData and DeviceDataB02 from the snapshot plus that rewritten
' authentication. TakEnd is raised on every exit from Execute.
Namespace SdkLibV67.ComSequence
    ''' <summary>
    ''' 認証情報のリストアデータを対象デバイスのデータに書き込むシーケンスを行う
    ''' </summary>
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

#Region "local variable"
#Region "Result"
        '実行結果
        'デバイス情報
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
#End Region

#Region "Setting"
        'クリプトキー
        Private m_CryptoKey As String = ""
        '認証カウンタをリストアするか
        Private m_CanRestoreAuthCounter As Boolean = False
        '参照ライセンス設定をリストアするか
        Private m_CanRestoreReferLicence As Boolean = False
        '実行結果
        Private m_ExecuteResult As Boolean = False
        '親フォーム
        Private m_Parent As System.Windows.Forms.Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

#End Region

#End Region

#Region "CONSTRUCTOR"
        ''' <summary>
        ''' The target device goes into the base-class field m_targetDevice, which Execute and
        ''' WriteDeviceInfo both read and modify in place, so the caller's device object itself is
        ''' changed by a run.
        ''' </summary>
        Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, ByVal _LogFolder As String, _
                ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, _
                ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            MyBase.new(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub
#End Region

#Region "property"
        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' <remarks>Implement IComExecutable</remarks>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice Implements IComExecutable.Device
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
                m_ResultDevice = Value
            End Set
            Get
                Return m_ResultDevice
            End Get
        End Property

        'デバイスマネジメント用データの引渡し
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

#End Region


#Region "method"
#Region "main"
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the Windows Forms message loop process pending messages before the work starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' Without a target device nothing else is done; ExecuteResult stays False and TakEnd
            ' is still raised, so listeners waiting for the end notification still receive it.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The result starts as a copy of the whole target device, so without the success
            ' branch below the caller gets the target's data as it was.
            m_ResultDevice = m_targetDevice.Copy
            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            ' The snapshot must be taken before WriteDeviceInfo runs, because that method
            ' overwrites DeviceDataB02.Authentication; it supplies everything in the result except
            ' the authentication and, when enabled, the refer-licence setting.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            'Restoreは読み込んだデータを対象デバイスにセットする処理なので、
            'リストア処理の中ではBeforeデータの更新で行っている
            'Backupは読み込んだデータをSDKに持たせる処理なので
            'Afterデータの更新で行っている
            'RestoreとBackupの最大の差は対象サービスの違いによる
            'データの確認(サービスの実行確認)処理のみとなっている

            '情報の書き込み
            m_ExecuteResult = WriteDeviceInfo()

            ' WriteDeviceInfo as shown returns True on every path, so this block runs whenever a
            ' target device was given.
            If m_ExecuteResult Then
                With m_ResultDevice
                    ' DeviceDataB01 and DeviceData both start from the pre-restore snapshot; the
                    ' next line replaces DeviceData's authentication with the one WriteDeviceInfo
                    ' built in DeviceDataB02, including its counter-clear flags and any emptied
                    ' collection.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    If m_CanRestoreReferLicence Then
                        ' Taken from DeviceDataB02, where WriteDeviceInfo copied the restore
                        ' data's refer-licence setting under the same flag.
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' DeviceDataB02 ends as a copy of the composed DeviceData, so the result's
                    ' DeviceData and DeviceDataB02 match while DeviceDataB01 keeps the snapshot.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            RaiseEvent TakEnd()
        End Sub


        ''' <summary>実行結果を返す</summary>
        ''' <returns>FALSE：ある一部処理で失敗，TRUE：全てのSequence実行が成功</returns>
        ''' <remarks>Implement IComExecutable</remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
#End Region

#Region "error support"
        ''' <summary>最後に発生したエラーを取得する</summary>
        ''' <returns>エラー名称：エラー無しの場合は「NO_ERROR」</returns>
        ''' <remarks>Implement IComExecutable</remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property


        'LastSdkErrorInfoの定義
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is held as text; the getter converts it with CInt, so a
                ' non-numeric code raises InvalidCastException, and the setter stores the decimal
                ' text of the number.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        'LastOpenAPIErrorDetailの定義
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

        ''' <summary>ログファイル名の取得
        ''' <para>最終的にシーケンスが取り扱ったログクラスのログファイル名を取得</para></summary>
        ''' <returns>取得したログファイル名</returns>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string is returned when no logger has been created.
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property
#End Region


        ''' <summary>処理進捗率を通知</summary>
        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>一時停止等を通知</summary>
        ''' <param name="canContinue">処理を継続する場合True</param>
        Public Event PauseProgress(ByVal canContinue As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>終了を通知</summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd


#Region "Local Method"
        ''' <summary>
        ''' メイン処理
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            ' Progress is reported as complete before the in-memory work starts; Execute has
            ' already reported 10.
            RaiseEvent NextProgress(100)

            ' This copy into DeviceDataB02 is made before the counter-clear loops below. Those
            ' loops flag this copy's entries.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()

            ' When counters are not to be restored, every user and track entry of the new
            ' DeviceDataB02 authentication gets ExecuteCounterClear set to the text "True", which
            ' is what CStr(True) yields.
            If m_CanRestoreAuthCounter = False Then
                'CounterClearの設定
                With m_targetDevice.DeviceDataB02.Authentication
                    Dim list As New DataObjectV67.Device.UserAuth.CUserInfoCollection
                    For Each uinfo As DataObjectV67.Device.UserAuth.CUserInfo In .UserCollection
                        uinfo.ExecuteCounterClear = CStr(True)
                        list.Add(uinfo)
                    Next
                    ' The rebuilt list replaces the collection only when it has entries; an empty
                    ' collection is left as it was.
                    If list.Count > 0 Then
                        .UserCollection = list.Copy
                    End If
                    Dim tlist As New DataObjectV67.Device.UserAuth.CTrackInfoCollection
                    For Each tInfo As DataObjectV67.Device.UserAuth.CTrackInfo In .TrackCollection
                        tInfo.ExecuteCounterClear = CStr(True)
                        tlist.Add(tInfo)
                    Next
                    If tlist.Count > 0 Then
                        .TrackCollection = tlist.Copy
                    End If
                End With
            End If
            ' With the flag off, DeviceDataB02 keeps the refer-licence setting it already had.
            If m_CanRestoreReferLicence Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If

            ' The simple authentication mode decides which list survives: in either track mode the
            ' users are removed, in UserAuth the tracks are removed, and any other mode keeps
            ' both. For example, TrackPasswordOnly with three users and two tracks leaves zero
            ' users and two flagged tracks.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    '「ユーザー名」：指定
                    '「ユーザー名」＋「パスワード」に変更し場合
                    'ユーザー情報の削除
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    '５）オブジェクトのコレクションのクリア
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select

            ' No step here reports failure, so the result is always True.
            Return True
        End Function

#End Region

#End Region


        ''' <summary>
        ''' 次デバイスへ処理を移すことを通知
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        'ボックス削除オプション
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Write-only; the value is stored in myBoxDeleteOption, which defaults to E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
