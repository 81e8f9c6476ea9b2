' Copies a device's current authentication settings into its B02 record and builds a result device
' from the outcome. Execute snapshots the B02 data first. It then calls WriteDeviceInfo, which
' rewrites the target's B02 authentication and user boxes in place according to the new simple
' authentication mode. On success, m_ResultDevice is assembled from the snapshot plus the
' rewritten authentication and boxes. Callers read Device and ExecuteResult once TakEnd fires, and
' should set BoxDeleteOption before Execute if private boxes are to be removed instead of made
' public.
Imports BaseObjectSDK = DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports BaseObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DefInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports Def2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports ItemTree = DRADEVIO.bt.psa.v4.CardPluginLibrary

Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV54

Namespace SdkLibV54.ComSequence

' B01データ⇒B02データに写しデバイスに書き込む
Public Class CChangeAuthModeWriteLocal
	Inherits CSdkSequence
	Implements IComExecutable

#Region "定数・変数定義"

	' 処理進捗率通知イベント
	Public Event OnProgress(ByVal percentage As Integer)

	''' <summary>
	''' Result handed out by the Device property; stays Nothing if Execute finds no target.
	''' </summary>
	Dim m_ResultDevice As BaseObject.CDevice
	Private m_CryptoKey As String

	Dim m_ExecuteResult As Boolean
	Dim m_Parent As Form

#End Region

#Region "コンストラクタ"

	''' <summary>
	''' Log and data folders go to the base sequence; the target device is the object
	''' WriteDeviceInfo later mutates in place.
	''' </summary>
	Sub New(ByVal _TargetDevice As BaseObject.CDevice, _
					 ByVal _LogFolder As String, _
					 ByVal _DataFolder As String, _
					 ByVal _CryptoKey As String)
		MyBase.New(_LogFolder, _DataFolder)
		m_CryptoKey = _CryptoKey
		Me.m_targetDevice = _TargetDevice

	End Sub

#End Region

#Region "公開メソッド"

	Public Sub Execute() Implements IComExecutable.Execute


		' Lets pending window messages run before the work starts, so the progress display can
		' repaint.
		System.Windows.Forms.Application.DoEvents()

		RaiseEvent NextProgress(10)

		' With no target, ExecuteResult is False and TakEnd is still raised, so listeners get the
		' end event on both paths.
		If Me.m_targetDevice Is Nothing Then
			Me.m_ExecuteResult = False
			RaiseEvent TakEnd()
			Exit Sub
		End If
		' The copy is taken before WriteDeviceInfo changes the target, so on failure the result is
		' the device as it was on entry, while the target may already be partly rewritten.
		m_ResultDevice = Me.m_targetDevice.Copy()
		' Snapshot of the B02 data before it is overwritten; it becomes the base of the result's
		' B01 and DeviceData.
		m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

		Me.m_ExecuteResult = Me.WriteDeviceInfo()

		If Me.m_ExecuteResult Then
			' The result keeps the pre-write B02 as B01 and as the base of DeviceData, taking only
			' Authentication and DeviceBox from the rewritten target B02.
			Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy
			Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy
			Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
			Me.m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox
			' Makes B02 a copy of the assembled DeviceData so both records of the result hold the
			' same values.
			Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy
		End If

		''終了イベントを呼び出す
		RaiseEvent TakEnd()
	End Sub

	''' <summary>
	''' デバイス読込
	''' </summary>
	''' <returns>成否</returns>
	Public Function WriteDeviceInfo() As Boolean
		Dim CSVDeviceDir As String = String.Empty
		' Cleared on each call so an error from an earlier run is not reported again.
		Me.LastError = ESDKLIBERROR.NO_ERROR

		''処理進捗率を通知
		RaiseEvent NextProgress(100)

		' Any exception is swallowed; the Function then ends without Return, so Visual Basic
		' yields False.
		Try

			' Track data is converted only when track management is on in both the old B02
			' settings and the new DeviceData settings; the conversion must run before the copy
			' below so that B02 receives the converted tracks.
			If Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True AndAlso _
				Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
				Me.convertTrackData(Me.m_targetDevice)
			End If

			'デバイスデータコンバート
			Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy

			' None leaves boxes and collections untouched, and any mode not listed also falls
			' through unchanged.
			Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

				Case BaseObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.None

				Case BaseObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
					   BaseObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
					'Userボックス,トラック管理付きUserボックスをデバイスの値に書き換え
					'（フォームで書き換えを行おうとするといろいろと問題がある）
					For i = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
						' The loop runs from the last index down so RemoveAt never shifts an entry
						' not yet visited; with three boxes, removing index 2 and then 1 leaves
						' index 0 still valid.
						If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
							 (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User") Then

							' Only E_Delete removes the box; any other option, including the
							' default E_Public, keeps it but makes it public with an empty creator
							' name.
							If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
							Else
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"

								'作成者名はからにする
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""

							End If


						End If
					Next
					' Registered users are dropped from B02 once their private boxes have been
					' handled.
					Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

				Case BaseObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
					'トラック管理付きUserボックスをデバイスの値に書き換え
					'（フォームで書き換えを行おうとするといろいろと問題がある）
					For i = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
						' Track-account mode handles private group boxes instead; kept boxes lose
						' their TrackID rather than their user name.
						If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
							Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then
							If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
							Else
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
								Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
							End If
						End If
					Next

					' Track entries are dropped from B02 after the group boxes are handled.
					Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

			End Select

			Return True

		Catch ex As Exception

		Finally
			Try

			Catch ex As Exception

			End Try

		End Try

	End Function

#End Region

#Region "プロパティ"

	''' <summary>
	''' デバイスデータの設定
	''' </summary>
	Public Property Device() As BaseObject.CDevice Implements IComExecutable.Device
		Get
			Return Me.m_ResultDevice
		End Get
		Set(ByVal Value As BaseObject.CDevice)
			Me.m_ResultDevice = Value
		End Set
	End Property

	''' <summary>
	''' 設定可否外部呼び出し用
	''' </summary>
	Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
		Get
			Return Me.m_ExecuteResult
		End Get
	End Property

	Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
		Get
			Return Me.m_LastError
		End Get
		Set(ByVal Value As ESDKLIBERROR)
			Me.m_LastError = Value
		End Set
	End Property

	''' <summary>
	''' 親フォーム情報
	''' </summary>
	Public Property Parent() As Form Implements IComExecutable.Parent
		Get
			Return Me.m_Parent
		End Get
		Set(ByVal value As Form)
			Me.m_Parent = value
		End Set
	End Property

	''' <summary>
	''' プログレス一時停止イベント
	''' </summary>
	Public Event PauseProgress(ByVal ResumeFlag As Boolean) Implements IComExecutable.PauseProgress

	Public Event TakEnd() Implements IComExecutable.TakEnd

	Public Property DeviceManagementInfo() As Def2.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
		Get
			Return Me.m_DeviceManagementInfo
		End Get
		Set(ByVal Value As Def2.CDeviceManagementInfo)
			Me.m_DeviceManagementInfo = Value
		End Set
	End Property


	''' <summary>
	''' 構造化エラー格納
	''' </summary>
	Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
		Get
			' The fault code is stored as a string; CInt throws if it is not numeric.
			Return CInt(Me.m_Fault.faultcode)
		End Get
		Set(ByVal value As Integer)
			Me.m_Fault.faultcode = CStr(value)
		End Set
	End Property

	Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
		Get
			Return Me.m_Fault.faultstring
		End Get
		Set(ByVal Value As String)
			Me.m_Fault.faultstring = Value
		End Set
	End Property


	''' <summary>
	''' プログレスNext　イベント
	''' </summary>
	Public Event NextProgress(ByVal maxValue As Double) Implements IComExecutable.NextProgress

#End Region

#Region "内部メソッド"

	''' <summary>
	''' トラックデータ変換
	''' </summary>
	''' <param name="device">対象デバイス</param>
	Private Sub convertTrackData(ByVal device As BaseObject.CDevice)
		' Only a switch between Password and Account modes triggers a rewrite; any other pair of
		' modes returns immediately.
		Dim isConvert As Boolean = False
		Dim afterMode As BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple
		Dim beforeMode As BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
		afterMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

		If beforeMode = BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password AndAlso _
			afterMode = BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
			isConvert = True
		ElseIf beforeMode = BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account AndAlso _
			afterMode = BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
			isConvert = True
		End If

		If Not isConvert Then
			Return
		End If

		' Rewrites the entries of the new DeviceData track collection, which WriteDeviceInfo then
		' copies into B02.
		Dim trackList As BaseObject.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
		For i As Integer = 0 To trackList.Count - 1
			If afterMode = BaseObject.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
				' Switching to Password moves the old password into the name; for example,
				' TrackPassword "1234" becomes TrackName "1234" and TrackInfo becomes empty.
				trackList.Item(i).TrackSetting.TrackName = trackList.Item(i).TrackSetting.TrackPassword
				trackList.Item(i).TrackSetting.TrackInfo = ""
			Else
				' Switching to Account copies the name into both the password and the info field.
				trackList.Item(i).TrackSetting.TrackPassword = trackList.Item(i).TrackSetting.TrackName
				trackList.Item(i).TrackSetting.TrackInfo = trackList.Item(i).TrackSetting.TrackName
			End If
		Next
	End Sub

	''' <summary>
	''' デバイス情報から取込が必要な機能があるか
	''' </summary>
	''' <param name="_DeviceManagementInfo">デバイス個別定義</param>
	''' <returns>True:デバイスから取込必要あり / False:不要</returns>
	''' <remarks>新規追加されたボックスが必ず必要であるか確認する</remarks>
	Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Def2.CDeviceManagementInfo) As Boolean
		' Checks Box, Print_Form and Stored_Job in that order and returns True at the first
		' function configured to load from the device.
		If Me.isLoadFromDevice(_DeviceManagementInfo, DefInterface.CEnumDefine.EFunction.Box) Then
			Return True
		End If
		If Me.isLoadFromDevice(_DeviceManagementInfo, DefInterface.CEnumDefine.EFunction.Print_Form) Then
			Return True
		End If
		If Me.isLoadFromDevice(_DeviceManagementInfo, DefInterface.CEnumDefine.EFunction.Stored_Job) Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' デバイス情報から取込が必要な機能があるか(機能指定)
	''' </summary>
	''' <param name="_DeviceManagementInfo">デバイス個別定義</param>
	''' <returns>True:デバイスから取込必要あり / False:不要</returns>
	Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Def2.CDeviceManagementInfo, _
																		ByVal _Function As DefInterface.CEnumDefine.EFunction) As Boolean
		Dim LoadConfig As Def2.CLoadConfig

		' The returned config is used without a Nothing check, so the list needs an entry for
		' every function asked about.
		LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
		If Not LoadConfig.DoLoad Then
			Return False
		ElseIf LoadConfig.LoadOption = DefInterface.CEnumDefine.ELoadOption.LoadFromDevice Then
			Return True
		End If

		Return False
	End Function

	''' <summary>
	''' プログレスバー一時停止
	''' </summary>
	Private Sub progressSuspend()
		Dim ResumeFlag As Boolean

		' ResumeFlag is still False here, so listeners receive a pause; m_Parent is dereferenced,
		' so Parent must be set before this runs.
		RaiseEvent PauseProgress(ResumeFlag)

		m_Parent.Enabled = False
	End Sub

	''' <summary>
	''' プログレスバー一時停止解除
	''' </summary>
	Private Sub progressResume()
		Dim ResumeFlag As Boolean

		' Re-enables the parent form before signalling resume with True.
		m_Parent.Enabled = True
		ResumeFlag = True
		RaiseEvent PauseProgress(ResumeFlag)
	End Sub

	''' <summary>
	''' ログファイル名
	''' </summary>
	Public ReadOnly Property LogFileName() As String _
	 Implements IComExecutable.LogFileName
		Get
			' Returns an empty name instead of failing when no logger exists.
			If myLogger Is Nothing Then
				Return ""
			End If
			Return myLogger.FileName
		End Get
	End Property


	Public Event NextDevice(ByVal sStatus As String) _
		Implements IComExecutable.NextDevice

	''' <summary>
	''' Defaults to making private boxes public; WriteDeviceInfo reads it for every matching box.
	''' </summary>
	Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

	Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
		Set(value As EUserBoxDeleteOption)
			Me.myBoxDeleteOption = value
		End Set
	End Property

#End Region

End Class
End Namespace
