Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Common.FunctionalInterface
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Common.FunctionalInterface
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
Public Class CAuthRestoreWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable
#Region "Declarations"

    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String = ""
    Private m_CanRestoreAuthCounter As Boolean = False
    Private m_CanRestoreReferLicence As Boolean = False

    Private m_ExecuteResult As Boolean = False
    Private m_Parent As Form

#End Region

#Region "Constructor"
    Public Sub New(ByVal _TargetDevice As MFP.CDevice, _
                   ByVal _LogFolder As String, _
                   ByVal _DataFolder As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _CanRestoreAuthCounter As Boolean, _
                   ByVal _CanRestoreReferLicence As Boolean)

        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        ' 検索対象・・・入力：対象本体情報　出力：結果内容
        Me.m_targetDevice = _TargetDevice
        ' False resets every user and track login counter on restore. True keeps the saved
        ' counters.
        m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        ' True copies the licence restriction setting into the result as well.
        m_CanRestoreReferLicence = _CanRestoreReferLicence
    End Sub


#End Region

#Region "Methods"

    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property

    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

#End Region


#Region "Com Methods"

#Region "ICOMExecutable member"

    Public Sub Execute() Implements IComExecutable.Execute

        ' Lets the parent form process pending messages before progress is reported.
        Application.DoEvents()
        ' Progress goes from 10 here to 100 inside WriteDeviceInfo.
        RaiseEvent NextProgress(10.0)
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If

        '２）本体情報読込後、本体情報DataObject情報（CDevice）として取得する。
        Me.m_ResultDevice = Me.m_targetDevice.Copy()
        m_LastError = ESDKLIBERROR.NO_ERROR
        ' Snapshot B02 before WriteDeviceInfo overwrites its authentication and licence parts, so
        ' the result can be rebuilt from the untouched data.
        Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

        m_ExecuteResult = Me.WriteDeviceInfo()
        If Me.m_ExecuteResult Then

            With Me.m_ResultDevice
                ' The result takes the snapshot as a base and then only the authentication, plus
                ' the licence setting when enabled, from the rewritten B02.
                .DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                .DeviceData = Me.m_BeforeDeviceData.Copy()
                .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                If m_CanRestoreReferLicence Then
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                End If

                ' B02 of the result mirrors the final DeviceData, so both hold the same restored
                ' settings.
                .DeviceDataB02 = .DeviceData.Copy()
            End With

        End If
        ' Raised whether or not the write succeeded; callers must check ExecuteResult.
        RaiseEvent TakEnd()
    End Sub

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' Property : 直前に発生したSDK関連の例外種別。
    ''' </summary>
    ''' <returns>直前に発生したSDK関連例外の種別を表す整数値 (Integer)。
    ''' </returns>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' CInt throws if the stored fault code is not numeric text.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Property : 直前に発生したOpenAPI関連の例外の詳細情報。
    ''' </summary>
    ''' <returns>文字列 (String)。
    ''' <para>直前に発生したOpenAPI関連の例外の詳細情報を含む文字列を返す。</para>
    ''' <para>未定義の場合は null を返す。</para>
    ''' </returns>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_LastErrorApi
        End Get
        Set(ByVal value As String)
            m_LastErrorApi = value
        End Set
    End Property
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
        Get
            ' An empty name means no logger was created.
            If myLogger Is Nothing Then Return ""
            Return myLogger.FileName
        End Get
    End Property

    Public Event NextProgress(ByVal nextValue As Double) Implements IComExecutable.NextProgress

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal pauseFlag As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

#End Region


    ''' <summary>
    ''' Works on the target device in place and always returns True. DeviceDataB02 ends up holding
    ''' the restored authentication, reduced according to the sign-in mode.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean


        RaiseEvent NextProgress(100.0)

        ' B02 takes its copy of the authentication before any counter flags are set below.
        Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy()
        ' When counters are not restored, every user and track entry in DeviceDataB02 is flagged to
        ' clear its counter. CStr(True) stores the text "True".
        If Not Me.m_CanRestoreAuthCounter Then
            With Me.m_targetDevice.DeviceDataB02.Authentication

                ' ユーザログインカウンタの初期化
                Dim UC As New MFP.Device.UserAuth.CUserInfoCollection
                For Each U As MFP.Device.UserAuth.CUserInfo In .UserCollection
                    U.ExecuteCounterClear = CStr(True)
                    UC.Add(U)
                Next
                ' An empty source leaves the existing collection object in place rather than
                ' replacing it.
                If 0 < UC.Count Then
                    .UserCollection = UC.Copy()
                End If

                ' ペリフェラル情報の初期化
                Dim TC As New MFP.Device.UserAuth.CTrackInfoCollection
                For Each T As MFP.Device.UserAuth.CTrackInfo In .TrackCollection
                    T.ExecuteCounterClear = CStr(True)
                    TC.Add(T)
                Next
                If 0 < TC.Count Then
                    .TrackCollection = TC.Copy()
                End If

            End With
        End If

        If Me.m_CanRestoreReferLicence Then
            ' 一般機能制限機能設定情報
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
            Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()

        End If

        ' シンプル認証とそれ以外をスイッチ
        Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            ' No simple sign-in mode keeps both user and track entries.
            Case MFP.Device.UserAuth.CAuthSetting.EAuthModeSimple.None

            Case MFP.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
                 MFP.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth

                ' ユーザの登録を消す
                Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            ' Local IC card mode keeps the user entries and drops only the card tracks.
            Case MFP.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth

                ' トラックの登録を消す
                Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

        End Select

        Return True

    End Function

#End Region

End Class
End Namespace
