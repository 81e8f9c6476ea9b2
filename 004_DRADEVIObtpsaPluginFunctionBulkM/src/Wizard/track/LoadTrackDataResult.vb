' A wizard page that reads authentication and track data from each selected device on thread-pool
' threads and shows a status row per device. LoadData takes shared state from the parent
' IWizardMain form, builds one row per selected device tagged with its host address, then starts
' startLoadFromDevice for each device through delegate BeginInvoke. Each worker runs a
' CGetAuthentication. Its progress events and its final result are posted back to the UI thread
' with Control.BeginInvoke, and there the matching row's text and state image are set. A timer
' polls those state images every second. Once no row is waiting or in progress, it builds the
' maintenance data from the accepted devices and re-enables the wizard buttons.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports System.Globalization
Imports System.Threading
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Namespace Wizard.track
	Public Class LoadTrackDataResult
		Inherits System.Windows.Forms.UserControl
		Implements IWizardPanel

#Region " Windows フォーム デザイナで生成されたコード "

		Public Sub New()
			MyBase.New()

			'この呼び出しは Windows フォーム デザイナで必要です。
			InitializeComponent()

			'InitializeComponent() 呼び出しの後で初期化処理を追加します。
			common.CUtil.InitFont(Controls)
		End Sub

#End Region
		''' <summary>
		''' These are indexes into ImageList1 and also the page's completion state.
		''' IsLoadProcessAllEnd treats START and PROGRESS as still running, and IsLoadResultAllError
		''' counts only ERROR.
		''' </summary>
		Private Const IMG_INDEX_START As Integer = 0
		Private Const IMG_INDEX_PROGRESS As Integer = 1
		Private Const IMG_INDEX_SUCCESS As Integer = 2
		Private Const IMG_INDEX_ERROR As Integer = 3
		''' <summary>
		''' This is the worker signature started per device. Its return value reaches
		''' endLoadFromDeviceCallback through EndInvoke.
		''' </summary>
		Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess
		Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)
		Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
		Private m_strLabelLoadProgress As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Info_LoadFromDevice")
		Private m_strLabelShowResult As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Info_Result_Reading")
		Private m_strStatus_0 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Waiting")
		Private m_strStatus_1 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Progress_Percentage")
		Private m_strStatus_2 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Progress_Reading")
		Private m_strLogNearFullError As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("LogStatus_NearFull")
		Private m_strLogFullError As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("LogStatus_Full")
		Private m_strStatus_ERROR1 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Error_TrackMode")
		Private m_strStatus_ERROR2 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Error_Connection")
		Private m_strStatus_ERROR3 As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_Error_AuthType_NotTarget")
		Private m_LogFolder As String
		Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
		''' <summary>
		''' The shared device list from the parent form. LoadData clears it, and updateLoadResult
		''' adds only devices that pass the track-mode checks.
		''' </summary>
		Private m_DeviceList As CDeviceList
		Private myNextButton As System.Windows.Forms.Button
		Private myBackMutton As System.Windows.Forms.Button
		Private myCancelButton As System.Windows.Forms.Button
		Private m_DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting ' 設定情報格納クラス

		Private m_AppOption As CAppOption ' アプリケーションオプション設定
		''' <summary>
		''' The track type chosen in the wizard. updateLoadResult compares it with each device's
		''' SimpleTrackMode.
		''' </summary>
		Private m_PasswordOnly As Boolean = False
		Private m_SortColumn As Integer = -1  ' ソートした列

		Private m_ListViewControl As CListViewControl

		Private listCountLable As String = PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Count_Device")
		Private culture As CultureInfo

#Region " IWizardPanel メンバ "
		Public Event OnChangeDeviceManagementInfo(ByVal DeviceManagementInfo As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo

		Public Event OnDeviceAccessEvent(ByVal _CBulkMaintenanceDevice As CDeviceManagementInfo _
		, ByVal accessFinished As Boolean _
		, ByVal taskErrorCode As Integer _
		, ByVal detailInfo As String _
		, ByVal tmpLogFolder As String) Implements IWizardPanel.OnDeviceAccessEvent

		Public Event OnDeviceLockEvent(ByVal _CBulkMaintenanceDevice As CDeviceManagementInfo, ByVal bLock As Boolean) Implements IWizardPanel.OnDeviceLockEvent

#End Region

		''' <summary>The page's device list (its first column the row's own text).</summary>
		Private Sub initListView()
		    m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status")
		    ' Removing before adding leaves a single handler when LoadData runs more than once;
		    ' removing a handler that was never attached does nothing.
		    RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
		    AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
		End Sub

		Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
			Me.m_SortColumn = e.Column
			m_ListViewControl.SortColumn(Me.m_SortColumn)
		End Sub

		''' <summary>
		''' The row Tag holds the host address, which updateLoadProgress and updateLoadResult match
		''' to find the row. Subitems follow display-column order, and only the five names below
		''' produce a value.
		''' </summary>
		Private Sub showDeviceManagementInfoCollection()
			Dim al As New ArrayList()
			Dim noOfRecords As Integer = 0
			Dim selectedCount As Integer = 0
			' リストコントロールに表示する列
			Dim displayColumnCollection As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

			Me.ltvDeviceList.StateImageList = ImageList1
			Me.ltvDeviceList.Items.Clear()
			Dim lvitem As ListViewItem
			For Each DeviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
				If DeviceManagementInfo.IsSelected1 = True Then
					selectedCount = selectedCount + 1
					noOfRecords = noOfRecords + 1

					lvitem = New ListViewItem()
					lvitem.Tag = DeviceManagementInfo.HostAddress
					lvitem.Text = m_strStatus_0
					' Index 0 is IMG_INDEX_START, which keeps IsLoadProcessAllEnd false until this
					' device's result arrives.
					lvitem.StateImageIndex = 0
					For i As Integer = 0 To displayColumnCollection.Count - 1
						Dim columnName As String = displayColumnCollection.Item(i).ColumnName

						Select Case columnName

							Case "GroupName"
								lvitem.SubItems.Add(DeviceManagementInfo.GroupName)
							Case "RegisterName"
								lvitem.SubItems.Add(DeviceManagementInfo.RegisterName)
							Case "SysName"
								lvitem.SubItems.Add(DeviceManagementInfo.SysName)
							Case "HostAddress"
								lvitem.SubItems.Add(DeviceManagementInfo.HostAddress)
							Case "ModelName"
								lvitem.SubItems.Add(DeviceManagementInfo.ModelName)
						End Select
					Next

					al.Add(lvitem)
				End If
			Next
			' With no selected device, al.Count - 1 is -1, so the array is empty and AddRange adds
			' nothing.
			Dim lvitemAryToAdd(al.Count - 1) As ListViewItem
			For i As Integer = 0 To al.Count - 1
				lvitemAryToAdd(i) = CType(al(i), ListViewItem)
			Next i
			Me.ltvDeviceList.Items.AddRange(lvitemAryToAdd)
			Me.lblListCount.Text = String.Format(listCountLable, noOfRecords)
			' selectedCount always equals noOfRecords here. LoadData disables Next right after
			' this call, so the timer decides its final state.
			If selectedCount > 0 Then
				Me.myNextButton.Enabled = True
			Else
				Me.myNextButton.Enabled = False
			End If

		End Sub

		''' <summary>
		''' The page must already sit on a form implementing IWizardMain, because every shared value
		''' is read by casting ParentForm.
		''' </summary>
		Public Sub LoadData() Implements IWizardPanel.LoadData
			PluginFunction.BulkMaintenance.Resource.CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
			Me.m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
			Me.m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
			' Clearing the list stops accepted devices from an earlier run being passed on with
			' this run's results.
			Me.m_DeviceList.Clear()
			Me.myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
			Me.myBackMutton = CType(Me.ParentForm, IWizardMain).WizrardBackButton
			Me.myCancelButton = CType(Me.ParentForm, IWizardMain).WizrardCancelButton
			Me.m_AppOption = CType(Me.ParentForm, IWizardMain).AppOption
			m_PasswordOnly = CType(Me.ParentForm, IWizardMain).TrackTypeIsPasswordOnly
			Me.m_LogFolder = CType(Me.ParentForm, IWizardMain).LogFolder
			Me.m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting
			CType(Me.ParentForm, IWizardMain).ControlToolTip.SetToolTip(Me.myNextButton, PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Info_Next_BulkMaintenance"))
			initListView()
			showDeviceManagementInfoCollection()
			' Next, Back and Cancel stay disabled while devices load. Only ObserverTimer_Tick
			' enables them again, once every row has finished.
			Me.myNextButton.Enabled = False
			Me.myBackMutton.Enabled = False
			Me.myCancelButton.Enabled = False
			' The UI culture is captured here because thread-pool workers do not take this
			' thread's UI culture; startLoadFromDevice applies it to each worker.
			Dim uiCulture As New System.Globalization.CultureInfo(CultureInfo.CurrentUICulture.Name)
			Try
				Me.culture = uiCulture
			Catch ex As Exception

			End Try

			' Lets the freshly filled list paint before the device work starts.
			Application.DoEvents()
			Me.ObserverTimer.Interval = 1000
			AddHandler Me.ObserverTimer.Tick, AddressOf ObserverTimer_Tick
			Me.ObserverTimer.Start()
			Dim asyncDelegate As MfpAccessAsyncDelegate = AddressOf startLoadFromDevice
			For Each deviceInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
				If deviceInfo.IsSelected1 = True Then
					' Each selected device gets its own asynchronous call. The delegate is passed
					' as AsyncState so the callback can call EndInvoke on that same instance.
					Dim ar As IAsyncResult = asyncDelegate.BeginInvoke(deviceInfo, New AsyncCallback(AddressOf endLoadFromDeviceCallback), asyncDelegate)
				End If
			Next
		End Sub
		''' <summary>
		''' Runs on a thread-pool thread. It copies the device's address and credentials into a
		''' CGetAuthentication and runs Execute synchronously. Exceptions are swallowed, so the
		''' result is the action as far as it got, or Nothing if construction threw.
		''' </summary>
		Private Function startLoadFromDevice(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess
			Dim GetAuthenticationAction As CAbstractMfpAccess = Nothing
			Try
				Thread.CurrentThread.CurrentUICulture = Me.culture
				GetAuthenticationAction = New CGetAuthentication(Me.m_LogFolder, CDevice.VLANCase.SUB_VLAN_0124)

				GetAuthenticationAction.HostAddress = _DeviceInfo.HostAddress
				GetAuthenticationAction.AdminPassword = _DeviceInfo.AdminInfo.Password
				GetAuthenticationAction.RegisteredMfpName = _DeviceInfo.RegisterName
				GetAuthenticationAction.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
				GetAuthenticationAction.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword

				' When the option allows continuing past a near-full audit log, the action is told
				' not to abort on it.
				GetAuthenticationAction.AbortWithAuditLogNearFull = Not Me.m_AppOption.BulkFunctionLogNearFullGoNext

				GetAuthenticationAction.TargetDevice.HostAddress = _DeviceInfo.HostAddress
				GetAuthenticationAction.SysOID = _DeviceInfo.SysObjectId
				GetAuthenticationAction.AppOption = Me.m_AppOption.Copy()

				' Progress is raised on this worker thread, and MfpAccess_OnProgress moves it to
				' the UI thread.
				AddHandler GetAuthenticationAction.OnProgressEvent, AddressOf MfpAccess_OnProgress
				' These start notifications, with accessFinished False, are raised on the worker
				' thread, so their handlers run there too.
				RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
				RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")
				GetAuthenticationAction.Execute()
			Catch ex As Exception

			End Try
			Return GetAuthenticationAction
		End Function
		''' <summary>
		''' Runs on a thread-pool thread. It collects the finished action and posts updateLoadResult
		''' to the UI thread without waiting; any exception here is swallowed.
		''' </summary>
		Private Sub endLoadFromDeviceCallback(ByVal ar As IAsyncResult)
			Try
				Dim asyncDelegate As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
				Dim device As CAbstractMfpAccess = asyncDelegate.EndInvoke(ar)
				Dim updateLoadResultDelegate As New updateLoadResultDelegate(AddressOf updateLoadResult)
				Dim ar2 As IAsyncResult = Me.BeginInvoke(updateLoadResultDelegate, New Object() {device})
			Catch ex As Exception

			End Try
		End Sub
		''' <summary>
		''' Returns the first device whose HostAddress is exactly equal (case-sensitive), or Nothing
		''' when none matches.
		''' </summary>
		Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
			For Each deviceInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
				If hostAddress.Equals(deviceInfo.HostAddress) Then
					Return deviceInfo
				End If
			Next
			Return Nothing
		End Function
		''' <summary>
		''' Runs on the UI thread. It decides whether the device is accepted, raises the finish
		''' events and sets the row. SimpleTrackMode 0 always sets CanTakeTrack, 1 sets it only when
		''' password-only, 2 only when not, and any other value leaves it False. Example:
		''' password-only with mode 2 and no ADV_SM gives CanTakeTrack False, so the device is
		''' accepted.
		''' </summary>
		Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
			Dim hostAddress As String = _AbstractMfpAccess.HostAddress
			Dim hasTaskError As Boolean = Not _AbstractMfpAccess.Result
			Dim CanTakeTrack As Boolean = False
			Dim IsSimpleAuthenticationModeN5 As Boolean = False
			Dim infodriven As CDeviceManagementInfo = Me.getManagementInfobyHostAddress(hostAddress)
			Dim errorCode As Integer = 0
			If Not hasTaskError Then
				Select Case _AbstractMfpAccess.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
					Case 1
						If m_PasswordOnly Then
							CanTakeTrack = True
						End If
					Case 0
						CanTakeTrack = True
					Case 2
						If Not m_PasswordOnly Then
							CanTakeTrack = True
						End If
				End Select
				' The accepted branch below replaces DeviceData and DeviceDataB01 with copies of
				' DeviceDataB02 anyway.
				If _AbstractMfpAccess.TargetDevice.DeviceDataB02.Authentication.ThreeWayFunctionSetting = True Then
					_AbstractMfpAccess.TargetDevice.DeviceData.Authentication.ThreeWayFunctionSetting = True
					_AbstractMfpAccess.TargetDevice.DeviceDataB01.Authentication.ThreeWayFunctionSetting = True

				End If

				If _AbstractMfpAccess.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.ADV_SM Then
					IsSimpleAuthenticationModeN5 = True
				End If
				'■NOT( TrackMode = Password only ) And NOT( N5認証では不可 )の場合はトラックデータをロード
				'■上記以外の場合 取得しない。
				If Not CanTakeTrack AndAlso Not IsSimpleAuthenticationModeN5 Then
					' All three data sets start from DeviceDataB02, and only this branch adds to
					' m_DeviceList, which GetMaintenanceData later uses.
					_AbstractMfpAccess.TargetDevice.CanEightDigit = _AbstractMfpAccess.CanEightDigits
					_AbstractMfpAccess.TargetDevice.DeviceData = _AbstractMfpAccess.TargetDevice.DeviceDataB02.Copy()
					_AbstractMfpAccess.TargetDevice.DeviceDataB01 = _AbstractMfpAccess.TargetDevice.DeviceDataB02.Copy()
					Me.m_DeviceList.Add(_AbstractMfpAccess.TargetDevice)
				Else

					hasTaskError = True
					errorCode = -6

				End If
			Else
				' A failed Execute gets the same -6 code as a rejected device; only the row text
				' tells them apart.
				errorCode = -6
			End If

			If Not hasTaskError Then
				RaiseEvent OnDeviceAccessEvent(infodriven, True, errorCode, "", "")
				RaiseEvent OnDeviceLockEvent(infodriven, True)
				RaiseEvent OnChangeDeviceManagementInfo(infodriven)

			Else
				' On any error the detail text is the connection-error string, even for a
				' track-mode or ADV_SM rejection. infodriven is Nothing if no device has this
				' address.
				RaiseEvent OnDeviceAccessEvent(infodriven, True, errorCode, m_strStatus_ERROR2, "")
				RaiseEvent OnDeviceLockEvent(infodriven, True)
			End If

			Dim lvitme As ListViewItem
			' There is no early exit, so every row whose Tag matches the host address is updated.
			For Each lvitme In Me.ltvDeviceList.Items
				If hostAddress.Equals(Convert.ToString(lvitme.Tag)) Then
					If Not hasTaskError Then

						' A near-full log on an accepted device shows its warning text but keeps
						' the success image, so the row counts as finished and not as an error.
						If "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
							lvitme.Text = m_strLogNearFullError
							lvitme.StateImageIndex = IMG_INDEX_SUCCESS
						Else
							' The reading-result text is filled with the number of track entries
							' read and the device's maximum entry count.
							lvitme.Text = String.Format(m_strStatus_2 _
							, CType(_AbstractMfpAccess.TargetDevice.DeviceDataB02.Authentication.TrackCollection, System.Collections.ICollection).Count _
							, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Authentication.GetTrackMaxEntryCount)
							lvitme.StateImageIndex = IMG_INDEX_SUCCESS
						End If

					Else
						lvitme.StateImageIndex = IMG_INDEX_ERROR
						' The error text is chosen in priority order: track-mode mismatch, then
						' ADV_SM, then a full or near-full log, otherwise connection failure.
						' Example: a failed Execute with LogStatusString "Full" leaves both flags
						' False and shows m_strLogFullError.
						If CanTakeTrack Then
							lvitme.Text = m_strStatus_ERROR1
						ElseIf IsSimpleAuthenticationModeN5 Then
							lvitme.Text = m_strStatus_ERROR3
						ElseIf "Full".Equals(_AbstractMfpAccess.LogStatusString) OrElse "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
							lvitme.Text = m_strLogFullError
						Else
							lvitme.Text = m_strStatus_ERROR2
						End If
					End If
				End If
			Next
		End Sub
		''' <summary>
		''' Raised on the worker thread. Control.BeginInvoke posts the update without blocking the
		''' worker.
		''' </summary>
		Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
			Dim updateLoadProgressDelegate As New updateLoadProgressDelegate(AddressOf updateLoadProgress)
			Dim ar As IAsyncResult = Me.BeginInvoke(updateLoadProgressDelegate, New Object() {hostAddress, progressValue})
		End Sub

		Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
			For Each lvitme As ListViewItem In Me.ltvDeviceList.Items
				If hostAddress.Equals(Convert.ToString(lvitme.Tag)) Then
					' The value is rounded to a whole number and left-padded to two characters,
					' e.g. 7.6 becomes " 8" while 100 stays "100".
					lvitme.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
					lvitme.StateImageIndex = IMG_INDEX_PROGRESS
					' Only the first row with this address gets the progress update.
					Return
				End If
			Next
		End Sub

		''' <summary>
		''' When every row shows success or error, this stops polling, hands the maintenance data to
		''' the parent, and enables Back and Cancel. Next is enabled only if at least one row is not
		''' an error. With no rows at all, this completes on the first tick and Next stays disabled.
		''' </summary>
		Private Sub ObserverTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
			If IsLoadProcessAllEnd() Then
				Me.ObserverTimer.Stop()
				CType(Me.ParentForm, IWizardMain).MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_DeviceManagementInfoCollection, Me.m_DeviceList, m_PasswordOnly)
				CType(Me.ParentForm, IWizardMain).TitleLabel.Text = m_strLabelShowResult
				If Me.IsLoadResultAllError Then
					Me.myNextButton.Enabled = False
				Else
					Me.myNextButton.Enabled = True
				End If
				Me.myBackMutton.Enabled = True
				Me.myCancelButton.Enabled = True
				Application.DoEvents()
			End If
		End Sub

		''' <summary>
		''' Rows leave START and PROGRESS only in updateLoadResult, so one device whose result never
		''' arrives keeps this returning False.
		''' </summary>
		Private Function IsLoadProcessAllEnd() As Boolean

			For Each lvitme As ListViewItem In Me.ltvDeviceList.Items
				If IMG_INDEX_PROGRESS = lvitme.StateImageIndex Then
					Return False
				End If
				If IMG_INDEX_START = lvitme.StateImageIndex Then
					Return False
				End If
			Next
			Return True
		End Function

		''' <summary>
		''' Returns True when every row shows the error image, which includes an empty list.
		''' </summary>
		Private Function IsLoadResultAllError() As Boolean
			For Each lvitme As ListViewItem In Me.ltvDeviceList.Items

				If IMG_INDEX_ERROR <> lvitme.StateImageIndex Then
					Return False
				End If

			Next

			Return True
		End Function
	End Class
End Namespace
