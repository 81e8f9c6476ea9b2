Imports DRADEVIO.bt.psa.v4.DataObjectV62
Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' Prepares a target device's saved data for restore without device communication: the licence
    ''' is optionally kept, counters are flagged for clearing and user or card lists are emptied by
    ''' authentication mode.
    ''' </summary>
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.IComExecutable

        Private m_ResultDevice As DataObjectV62.CDevice
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' 認証カウンタを復元する？
        ''' </summary>
        ''' <remarks>事実上は未サポート。2.3以降</remarks>
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' <summary>
        ''' ライセンス情報の復元を許可するか
        ''' </summary>
        ''' <remarks>2.3以降、操作ログの書き込み時にはライセンスの上書きを行うため、書き込み時にライセンスを参照するとアンマッチになる。その為、書込み前の対象マシンのデバイス情報を参照するように修正</remarks>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ExecuteResult As Boolean = False

        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' 認証デバイスを上書登録するか
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CanRestoreAuthDevice As Boolean = False

        ''' <summary>
        ''' ユーザー認証データを上書登録するか
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CanRestoreUserAuthData As Boolean = False

        Public Sub New(ByVal _TargetDevice As DataObjectV62.CDevice, _
                       ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                       ByVal _CanRestoreAuthCounter As Boolean, _
        ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            '2011.12.28 Add Start---------------------------------------------------
            'CryptoKey の親クラスへの設定忘れ
            m_CryptoKey = _CryptoKey
            ' Execute dereferences this device, so it must be set here.
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreReferLicence
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
            '----------------------------------------------------------------------------
        End Sub

        Public Property Device() As DataObjectV62.CDevice Implements IComExecutable.Device
            Get
                ' This is set only once Execute has run, and only stays a full result when
                ' WriteDeviceInfo returned True.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV62.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
            Implements ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements ComSequence.IComExecutable.Execute
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            '初期化失敗
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' The result device is copied from the target before WriteDeviceInfo changes the
            ' target's B02 and DeviceData.
            m_ResultDevice = m_targetDevice.Copy()
            Me.m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            '2013.03.25 追加 m_BeforeデバイスのデータもセットしておかないとRelease版はnull参照例外が発生してしまう
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_ExecuteResult = WriteDeviceInfo()

            If m_ExecuteResult = True Then
                With m_ResultDevice
                    ' The result's B01 and DeviceData both start from the pre-write B02 snapshot,
                    ' and only Authentication is then replaced with the prepared data.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    '2012.11.19 追加　.DeviceData にコピーしておかないと
                    '                 リストア完了後のタスク処理に不整合が起きる
                    .DeviceData = m_BeforeDeviceData.Copy()

                    '認証以外再設定しておく(最低限操作不能にならないように。)
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    '-------------------------------------------------------
                    ' 復元対象設定によってコピーを行う。
                    ' 認証データのコピーの習慣がなされていなかったので対応を追加。
                    ' 2012.11.27
                    '-------------------------------------------------------
                    '認証書き込み設定
                    If m_CanRestoreReferLicence = True Then
                        ' DeviceDataB02 on the target already holds the licence settings from
                        ' DeviceData, since WriteDeviceInfo copied them under the same flag.
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If

                    ' B02 must be assigned last so it mirrors the merged DeviceData, including the
                    ' replaced Authentication and, when allowed, the licence settings.
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If
            ' TakEnd is raised whether or not the write succeeded, so handlers must check
            ' ExecuteResult.
            RaiseEvent TakEnd()
        End Sub

        Public Overloads ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Overloads Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR _
        Implements IComExecutable.LastErrorInfo

            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Overloads Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The SDK fault code is read from m_Fault, which must exist when this is called.
                Return m_Fault.faultcode
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property
        '2012.02.06 追加------------------------------------------------------------------
        Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property
        '----------------------------------------------------------------------------------
        Public Overloads ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    ' An empty name means no logger was created.
                    Return ""
                Else
                    Return myLogger.FileName
                End If

            End Get
        End Property
        ''' <summary>
        ''' 次の処理に進むイベント　（処理終了）
        ''' </summary>
        ''' <param name="Progress"></param>
        ''' <remarks></remarks>
        Public Shadows Event NextProgress(ByVal Progress As Double) Implements ComSequence.IComExecutable.NextProgress

        ''' <summary>
        ''' Formの参照
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>ログイベント発生元がフォームの場合はログインフォームを表示可能とする</remarks>
        Public Shadows Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' 処理失敗
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Event PauseProgress(ByVal IsResume As Boolean) Implements ComSequence.IComExecutable.PauseProgress

        ''' <summary>
        ''' 次の処理に進むイベント　（処理終了）
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

        ''' <summary>
        ''' デバイス情報の復元
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            ' Progress jumps to 100 before any data is prepared, so a listener sees completion
            ' before this method has changed anything.
            RaiseEvent NextProgress(100)

            'レガシー時代の「認証ログデータのコピー」を復活 2012.11.05

            'レガシー:「可能な限り書き変えるべきでない項目であれの判断」から、本来書き変えるべきものまで上書き。
            'バージョン間の差異も現在の取得された差異と一致してない為、「すべてのデータをコピー」から始める。
            'なおかつ保持しない情報は上書きしない方針へ。
            'B01データが取得障害時復元に必要になる。
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy() ' 2012.11.19 追加

            '認証カウンタ復元(現状、TRECEでは非サポート 2012.11.05)
            If m_CanRestoreAuthCounter = False Then
                '全、員、ICカード
                With m_targetDevice.DeviceDataB02.Authentication
                    Dim DstUserCollection As New DataObjectV62.Device.UserAuth.CUserInfoCollection
                    Dim DstTrackCollection As New DataObjectV62.Device.UserAuth.CTrackInfoCollection
                    'カウンタ書込み
                    '全員リストの取得
                    For Each objUser As DataObjectV62.Device.UserAuth.CUserInfo In .UserCollection
                        ' The counter-clear flag is set on the user object being enumerated, so it
                        ' also changes DeviceDataB02's own list.
                        objUser.ExecuteCounterClear = True
                        DstUserCollection.Add(objUser)
                    Next
                    ' An empty user list leaves the existing collection in place instead of
                    ' assigning an empty copy.
                    If 0 < DstUserCollection.Count Then
                        .UserCollection = DstUserCollection.Copy()
                    End If

                    'ICカードリスト
                    For Each objTrack As DataObjectV62.Device.UserAuth.CTrackInfo In .TrackCollection
                        objTrack.ExecuteCounterClear = True
                        DstTrackCollection.Add(objTrack)
                    Next
                    ' An empty card list leaves the existing collection in place.
                    If 0 < DstTrackCollection.Count Then
                        .TrackCollection = DstTrackCollection.Copy()
                    End If
                End With
            End If

            'ライセンス情報の復元
            If m_CanRestoreReferLicence = True Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
            End If

            '対象機は必ず「シンプル」なモードになっているので如何に設定(データの矛盾を回避する条件分岐は残す)
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            ' With no authentication mode, neither list is cleared.
            Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE
            ' USER and LOCAL modes empty the user list of B02 but keep the card list.
            Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                '全員、員リストのクリア
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' ICCARD mode empties the card list of B02 but keeps the user list.
            Case DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                'ICカードリストのクリア
                m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select
            ' This always returns True, so ExecuteResult is False only when Execute never reaches
            ' this call.
            Return True
        End Function
        ''' <summary>
        ''' 次のデバイスに処理が進むイベント処理（データ復元の時に主従順序を保証するため）
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice

        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption _
       

            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property
        ''' <summary>
        ''' E_Public applies unless a caller sets another option; this class never reads the value.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    End Class
End Namespace
