' Builds, from data already loaded on the PC, the device data that a restore will write, working
' only on the data objects it is given. Execute first keeps a snapshot of the target's
' DeviceDataB02. WriteDeviceInfo then rewrites the target's B02 authentication, and the
' refer-licence setting when allowed, from its DeviceData, flagging counters and trimming the user
' or track list. Execute finally assembles the result Device from the snapshot plus those
' rewritten parts. TakEnd is raised on both the success path and the missing-target path, so
' callers read Device and ExecuteResult after it.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Namespace SdkLibV65.ComSequence

   ''' <summary>
   ''' 機器の設定やデータを復元の開始、PCに読み込まれているDataをDeviceに書き込む処理
   ''' </summary>
   ''' <remarks></remarks>
   Public Class CAuthRestoreWriteLocal
      Inherits CSdkSequence
      Implements IComExecutable

#Region "Members"
      ''' <summary>
      ''' Result of Execute, reachable through Device; it stays Nothing until Execute runs with a
      ''' target, unless a caller sets Device.
      ''' </summary>
      Private m_ResultDevice As DataObjectV65.CDevice
      Private m_CryptoKey As String = ""
      ''' <summary>
      ''' When False, WriteDeviceInfo flags every user and track entry for counter clearing instead
      ''' of keeping the restored counters.
      ''' </summary>
      Private m_CanRestoreAuthCounter As Boolean = False
      ''' <summary>
      ''' When True, the refer-licence setting is carried from DeviceData into DeviceDataB02 and
      ''' from there into the result.
      ''' </summary>
      Private m_CanRestoreReferLicence As Boolean = False
      ''' <summary>
      ''' Set only by Execute, so it is False before Execute and after a call with no target device.
      ''' </summary>
      Private m_ExecuteResult As Boolean = False
      Private m_Parent As Form
      Private m_CanRestoreAuthDevice As Boolean = False
      Private m_CanRestoreUserAuthData As Boolean = False

#End Region

      ''' <summary>
      ''' Holds E_Public until BoxDeleteOption is set.
      ''' </summary>
      Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

      ''' <summary>書き込む機器のdll行きのデータ</summary>
      Public Sub New(ByVal _TargetDevice As DataObjectV65.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                     ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
         ' The base constructor takes the log and data folders; the other arguments are only
         ' stored, with the target placed in the inherited m_targetDevice that Execute checks.
         MyBase.New(_LogFolder, _DataFolder)

         '暗号キーセット
         Me.m_CryptoKey = _CryptoKey

         Me.m_targetDevice = _TargetDevice    '書き込む機器情報セット
         Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
         Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
         Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
         Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
      End Sub


      ''' <summary>履歴参照のために情報を履歴に書き込む処理で使用</summary>
      Public Property Device As DataObjectV65.CDevice Implements IComExecutable.Device
         Get
            Return m_ResultDevice
         End Get
         Set(value As DataObjectV65.CDevice)
            m_ResultDevice = value
         End Set
      End Property

      Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
         Get
            Return m_DeviceManagementInfo
         End Get
         Set(value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
         End Set
      End Property

      ''' <summary>処理実行</summary>
      ''' <remarks></remarks>
      Public Sub Execute() Implements IComExecutable.Execute
         ' Pending UI messages are pumped before the first progress step, so a listening form can
         ' repaint.
         Application.DoEvents()
         RaiseEvent NextProgress(10)
         ' With no target, no result is built: ExecuteResult stays False and Device keeps whatever
         ' value it had.
         If Me.m_targetDevice Is Nothing Then
            Me.m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
         End If
         '結果機器情報クラスを初期化する
         m_ResultDevice = Me.m_targetDevice.Copy

         'エラー情報を初期化する
         Me.m_LastError = ESDKLIBERROR.NO_ERROR

         ' 書き込む前のデバイス情報を記憶する
         Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

         '発見用の情報書き込み
         Me.m_ExecuteResult = Me.WriteDeviceInfo()
         ' WriteDeviceInfo returns True in every path shown, so this branch runs whenever a target
         ' exists. Both data areas of the result start from the B02 snapshot taken before
         ' WriteDeviceInfo changed the target, so only authentication and, if allowed, the licence
         ' setting come from the rewritten target.
         If Me.m_ExecuteResult Then
            Dim work = m_ResultDevice
            work.DeviceDataB01 = m_BeforeDeviceData.Copy
            work.DeviceData = m_BeforeDeviceData.Copy
            '認可IDとパスワードは基本的には上書きしてもらう
            work.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

            '制約条件がある
            If m_CanRestoreReferLicence Then
               ' Guarded by the same flag WriteDeviceInfo used, so the result takes the licence
               ' setting that was moved from DeviceData into DeviceDataB02.
               work.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
            End If
            ' DeviceDataB02 gets its own Copy of the finished DeviceData, so both areas end with
            ' the same values.
            work.DeviceDataB02 = work.DeviceData.Copy
         End If
         ' Raised only after the result is complete, so handlers can read Device and
         ' ExecuteResult.
         RaiseEvent TakEnd()
      End Sub

      Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
         Get
            Return Me.m_ExecuteResult
         End Get
      End Property

      Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
         Set(ByVal Value As ESDKLIBERROR)
            Me.m_LastError = Value
         End Set
         Get
            Return Me.m_LastError
         End Get
      End Property

      Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
         Set(ByVal Value As Integer)
            ' The SDK code is kept as text in the fault record; the getter converts it back with
            ' CInt, so a non-numeric faultcode throws on read.
            Me.m_Fault.faultcode = CStr(Value)
         End Set
         Get
            Return CInt(Me.m_Fault.faultcode)
         End Get
      End Property

      Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
         Set(ByVal Value As String)
            Me.m_LastErrorApi = Value
         End Set
         Get
            Return Me.m_LastErrorApi
         End Get
      End Property

      Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
         Get
            ' An empty string is returned when no logger was created.
            If Me.myLogger Is Nothing Then
               Return ""
            Else
               Return Me.myLogger.FileName
            End If
         End Get
      End Property

      Public Event NextProgress(ByVal percent As Double) Implements IComExecutable.NextProgress
      Public Property Parent As System.Windows.Forms.Form Implements IComExecutable.Parent
         Set(value As System.Windows.Forms.Form)
            Me.m_Parent = value
         End Set
         Get
            Return CType(Me.m_Parent, System.Windows.Forms.Form)
         End Get
      End Property

      Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
      ''' <summary>終了イベント. </summary>
      Public Event TakEnd() Implements IComExecutable.TakEnd

      ''' <summary>機器に書き込むデータ</summary>
      ''' <remarks></remarks>
      Public Function WriteDeviceInfo() As Boolean
         Dim RaiseTrakCol As CTrackInfoCollection
         Dim RaiseUseCol As CUserInfoCollection
         Dim userdata As CUserInfo
         Dim traceInf As CTrackInfo
         ' Progress jumps straight from the 10 reported by Execute to 100.
         RaiseEvent NextProgress(100)

         '領域を分けることにした
         m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

         ' At this point DeviceDataB02 holds a copy of DeviceData's authentication, so the edits
         ' below touch only the B02 area. When counters may not be restored, each user and track
         ' entry gets ExecuteCounterClear set to the string form of True.
         If Me.m_CanRestoreAuthCounter = False Then
            With Me.m_targetDevice.DeviceDataB02.Authentication
               RaiseUseCol = New CUserInfoCollection
               For Each userdata In .UserCollection
                  '上書き禁止のため意識的に編集している
                  userdata.ExecuteCounterClear = CStr(True)
                  RaiseUseCol.Add(userdata)
               Next
               ' The flagged entries are the objects already in the collection; the collection is
               ' swapped for a copy only when it has entries, so an empty list is left as it was.
               If 0 < RaiseUseCol.Count Then
                  .UserCollection = RaiseUseCol.Copy
               End If

               RaiseTrakCol = New CTrackInfoCollection
               For Each traceInf In .TrackCollection
                  '上書き禁止のため意識的に編集しているためカウンター初期値を初期化
                  traceInf.ExecuteCounterClear = CStr(True)
                  RaiseTrakCol.Add(traceInf)
               Next
               If 0 < RaiseTrakCol.Count Then
                  .TrackCollection = RaiseTrakCol.Copy
               End If
            End With

         End If


         ' The B02 licence setting is overwritten with the one from DeviceData, which is what
         ' Execute later copies into the result.
         If m_CanRestoreReferLicence Then
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
         End If


         ' Only the list that the simple-authentication mode uses is kept: track modes drop users,
         ' user authentication drops tracks, and None or any other mode keeps both. For example,
         ' with TrackPasswordOnly the B02 user list becomes empty, and so does the result's
         ' DeviceData user list.
         Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None     'そもそもログインの必要がない

            Case CAuthSetting.EAuthModeSimple.TrackAccount, _
                  CAuthSetting.EAuthModeSimple.TrackPasswordOnly
               Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            Case CAuthSetting.EAuthModeSimple.UserAuth
               Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            Case Else

         End Select

         ' No step above reports failure, so the result is always True.
         Return True
      End Function

      Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

      ''' <summary>
      ''' The value is only stored in myBoxDeleteOption.
      ''' </summary>
      Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
         Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
         End Set
      End Property

   End Class

End Namespace
