' Loads one device's settings, either from a local data file or through the SDK load controller,
' and builds the device view window that shows them. FirstLoadDeviceSetting runs a pending super
' restore when authentication loading is configured, then creates and titles the window.
' LoadDeviceSetting then fills m_Device and pushes it into that window. Both load paths share
' m_LoadResult, m_Device, m_DeviceManagementInfo and the error fields, which the public properties
' expose afterwards. Data read from a local file also has its program key numbers rewritten in the
' current culture's decimal format.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace MainControl

Partial Public Class CMfpLoadControl
#Region "定数・変数定義"
    'メンバー変数定義
    Private m_MitaLio As CMitaLio                                                             'プラグインの保持
    ''' <summary>
    ''' Replaced by the instance from a successful SDK load or from the super restore control, so
    ''' later readers must use the DeviceManagementInfo property to see the current one.
    ''' </summary>
    Private m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo                                    '機器管理情報
    ''' <summary>
    ''' Set only by the load methods, so it is Nothing before the first load.
    ''' </summary>
    Private m_Device As DataObjectV401.CDevice                                                      '読込データ
    Private m_DataFolderPath As String                                                                  'データパス
    Private m_LogFolderPath As String                                                                   'ログパス
    Private m_HelpFolderPath As String                                                                  'ヘルパス
    ''' <summary>
    ''' Starts False and is set by whichever load path runs; executeLoad returns it as the overall
    ''' success flag.
    ''' </summary>
    Private m_LoadResult As Boolean                                                                 '読込結果
    Private m_LastSdkError As Integer                                                                     '最後に発生したSDKのエラー
    ''' <summary>
    ''' Copied from the controller only on a failed SDK load, or set to NO_ERROR after a successful
    ''' local file load; otherwise it keeps its previous value.
    ''' </summary>
    Private m_LastError As SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR                         '処理終了時のエラーコード
    ''' <summary>
    ''' When True, the SDK load skips the device configuration and firmware version checks, and
    ''' failures show no message box.
    ''' </summary>
    Private m_Reload As Boolean                                                                     'Reload判定フラグ
    Private m_Parent As GUI.Main.FDeviceView
#End Region

#Region "初期処理"
    ''' <summary>
    ''' Only stores the arguments; nothing is loaded until FirstLoadDeviceSetting or
    ''' LoadDeviceSetting is called. The parent form is stored in an FDeviceView field, so it must
    ''' be of that type for the assignment to succeed.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                        ByVal _DataFolderPath As String, _
                        ByVal _LogFolderPath As String, _
                        ByVal _HelpFolderPath As String, _
                        ByVal _MitaLio As CMitaLio, _
                        ByVal _Parent As System.Windows.Forms.Form, _
                        Optional ByVal _Reload As Boolean = False)

        m_DataFolderPath = _DataFolderPath
        m_LogFolderPath = _LogFolderPath
        m_HelpFolderPath = _HelpFolderPath
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_MitaLio = _MitaLio
        m_Reload = _Reload
        m_Parent = _Parent
    End Sub

    ''' <summary>
    ''' MFP追加後の初期表示を行う。
    ''' </summary>
    ''' <returns></returns>
    Public Function FirstLoadDeviceSetting() As System.Windows.Forms.Form

        ' A super restore is attempted only when the authentication function's load config exists,
        ' is marked for loading and the restore is enabled.
        Dim loadConfig As DeviceManagement.CLoadConfig = _
                m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth)

        If Not loadConfig Is Nothing Then
            If loadConfig.DoLoad = True Then
                If m_DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                    Dim _SuperRestoreControl As New MainControl.SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo, m_MitaLio.LogFolderPath, m_MitaLio.DataFolderPath, m_MitaLio.HelpFolderPath)
                    ' If Init fails, the restore is abandoned: its flag and file name are cleared
                    ' and the window is still built. If Execute fails, or the restore is still
                    ' enabled afterwards, Nothing is returned and no window is created.
                    If _SuperRestoreControl.Init(m_MitaLio.DataFolderPath, m_MitaLio.CryptoKey) = True Then
                        If _SuperRestoreControl.Execute = False Then
                            Return Nothing
                        End If

                        If _SuperRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                            Return Nothing
                        End If
                    Else
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                    End If
                    ' Adopts the restore control's management info in both branches, so the title
                    ' and later loads use it.
                    m_DeviceManagementInfo = _SuperRestoreControl.DeviceManagementInfo
                End If
            End If
        End If

        Dim ResultForm As New GUI.Main.FDeviceView(m_MitaLio)
        ' The window is the parent the title below and the later loads report to.
        Me.m_Parent = ResultForm

        'デバイスマネージメント情報格納
        ResultForm.LogFolderPath = m_LogFolderPath
        ' m_Device is taken as it stands, which is Nothing unless a load has already run on this
        ' object; LoadDeviceSetting pushes the data in later through DeviceData.
        ResultForm.TargetDevice = Me.m_Device
        ResultForm.TargetDeviceManagementInfo = Me.DeviceManagementInfo

        'タイトルを設定
        Me.m_Parent.Text = ""
        ' The title lists each loaded function in LoadConfigList order, joined by "/". For
        ' example, with Address and Auth loaded and Admin not, it becomes "<address text>/<auth
        ' text> - Group:Register:Host". If no function is loaded, the title starts with " - ".
        For Each objLoadConfig As DeviceManagement.CLoadConfig In Me.m_DeviceManagementInfo.LoadConfigList
            Select Case objLoadConfig.FunctionKind
                Case CEnumDefine.EFunction.Address
                    If objLoadConfig.DoLoad Then
                        If Me.m_Parent.Text <> "" Then
                            Me.m_Parent.Text &= "/"
                        End If
                        Me.m_Parent.Text &= CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                    End If
                Case CEnumDefine.EFunction.Admin
                    If objLoadConfig.DoLoad Then
                        If Me.m_Parent.Text <> "" Then
                            Me.m_Parent.Text &= "/"
                        End If
                        Me.m_Parent.Text &= CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                    End If
                Case CEnumDefine.EFunction.Auth
                    If objLoadConfig.DoLoad Then
                        If Me.m_Parent.Text <> "" Then
                            Me.m_Parent.Text &= "/"
                        End If
                        Me.m_Parent.Text &= CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                    End If
            End Select
        Next
        ' Appends the group name, register name and host address, separated by colons.
        Me.m_Parent.Text &= " - " & m_DeviceManagementInfo.GroupName & ":" & m_DeviceManagementInfo.RegisterName & ":" & m_DeviceManagementInfo.HostAddress

        Return ResultForm
    End Function

#End Region


#Region "更新データ"

    Public ReadOnly Property LastError() As SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR
        Get
            Return Me.m_LastError
        End Get
    End Property

#End Region

#Region "読込処理"

    ''' <summary>
    ''' ＭＦＰ読込を行う。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadDeviceSetting() As DataObjectV401.CDevice

        ' On failure no defaults are applied and the window's data stays as it was; callers read
        ' LastError for the reason.
        If Me.executeLoad() <> True Then
            Return Nothing
        End If

        With Me.m_Device
            ' Defaults and validation work on DeviceDataB02 alone. Its copies then replace
            ' DeviceData and DeviceDataB01, so all three data sets match after a load.
            Utility.CCommon.SettingDefaultCollection(.DeviceDataB02)

            Utility.CCommon.AllValidator(.DeviceDataB02, Me.m_Device)
            Me.m_Device.DeviceData = .DeviceDataB02.Copy
            Me.m_Device.DeviceDataB01 = .DeviceDataB02.Copy
        End With

        ' m_Parent must be set here: either the form from the constructor or the window
        ' FirstLoadDeviceSetting created.
        Me.m_Parent.DeviceData = Me.m_Device

        Return Me.m_Device
    End Function


    ''' <summary>
    ''' MFPからデータを取得する場合に実行
    ''' </summary>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Reads from the local file when the device is managed from one, else from the device.
    ''' </summary>
    Private Function executeLoad() As Boolean
        ' The local file path never touches the SDK, so LastSdkError and the error messages apply
        ' only to device loads.
        If m_DeviceManagementInfo.IsLocalFileManagement Then
            loadLocalMfpInfoV4()
            ' The value 100 reports completion to the window's progress handler, since the file
            ' load has no intermediate steps.
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        Else
            loadMfpInfo()
        End If
        Return m_LoadResult
    End Function

    ''' <summary>
    ''' Builds a new SDK load controller on every call and copies its result, device, management
    ''' info and errors back into this object.
    ''' </summary>
    Private Sub loadMfpInfo()
        Dim _LoadController As SdkLibV401.PublicInterface.CLoadController
        Try
            ' Both checks run on a first load and are skipped on reload.
            Dim BoolCheckDeviceConfig As Boolean = Not Me.m_Reload
            Dim BoolCheckFirmVersion As Boolean = Not Me.m_Reload
            _LoadController = New SdkLibV401.PublicInterface.CLoadController(Me.m_LogFolderPath, _
                                                                        Me.m_DataFolderPath, _
                                                                        Me.m_MitaLio.CryptoKey, _
                                                                        Me.m_DeviceManagementInfo, _
                                                                        m_Parent, _
                                                                        BoolCheckDeviceConfig, _
                                                                        BoolCheckFirmVersion, _
                                                                        Me.m_Reload)

            ' Hands the plugin's target device key collection to the controller as its SysOID
            ' collection.
            _LoadController.SysOID_Collection = CType(Me.m_MitaLio.TargetDeviceKeyCollection, CDeviceKeyCollection)

            _LoadController.Execute()

            Me.m_LoadResult = _LoadController.LoadResult

            If Me.m_LoadResult = True Then
                Me.m_Device = _LoadController.Device
                Me.m_DeviceManagementInfo = _LoadController.DeviceManagementInfo
            Else
                Me.m_LastSdkError = _LoadController.LastSdkError
                Me.m_LastError = _LoadController.LastError
                ' A failed reload returns silently; only a first load shows a message.
                If Me.m_Reload Then
                    Exit Sub
                End If
                ' NO_ERROR and OverInspectLogLimit show nothing. Any other error shows a message
                ' chosen by the controller's OpenAPI error text: "GeneralOverInspectLogLimit" gets
                ' the log limit message, and anything else gets the generic load error.
                Select Case Me.m_LastError
                    Case SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    Case SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.OverInspectLogLimit
                    Case Else
                        '初回読込時のエラーは表示を行う
                        Dim ErrorMessage As New CMessageBox(Me.m_MitaLio.MessageBoxTitle)
                        If (_LoadController.LastOpenApiError = "GeneralOverInspectLogLimit") Then
                            ErrorMessage.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        Else
                            ErrorMessage.ShowErrorMsg("Message_LoadError", "")
                        End If
                End Select
            End If
        Catch ex As System.Exception
            ' An exception marks the load failed without updating LastError or LastSdkError, which
            ' keep their earlier values.
            Me.m_LoadResult = False
        Finally
            _LoadController = Nothing
            ' The controller reference is dropped and a full collection is forced, whether the
            ' load succeeded, failed or threw.
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' ローカルファイルを元にデータを取得する場合に実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadLocalMfpInfo()
        ' Unlike loadLocalMfpInfoV4, this leaves m_LoadResult untouched when the file yields no
        ' device, and it does no decimal conversion.
        m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_MitaLio.CryptoKey)

        If (m_Device Is Nothing = False) Then
            Me.m_LoadResult = True
            Me.m_LastError = SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
        End If
    End Sub

    Public Event OnNextLocal(ByVal sender As Double)
    ''' <summary>
    ''' Never returns Nothing: a missing value is replaced by an empty string on the first read.
    ''' </summary>
    Public ReadOnly Property LogFile() As String
        Get
            If Me.m_LogFile Is Nothing Then
                Me.m_LogFile = ""
            End If
            Return Me.m_LogFile
        End Get
    End Property
    Private m_LogFile As String

    ''' <summary>
    ''' ローカルファイルを元にデータを取得する場合に実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadLocalMfpInfoV4()
        ' A returned device gets its program key numbers converted before success is recorded.
        ' Nothing sets the result to False but keeps the last error code.
        m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_MitaLio.CryptoKey)

        If (m_Device Is Nothing = False) Then
            ChgDecimalpoint(m_Device)
            Me.m_LoadResult = True
            Me.m_LastError = SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
        Else
            Me.m_LoadResult = False
        End If
    End Sub
    Public ReadOnly Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
    End Property

#End Region



#Region "v4   新アドレス対応用"
    ''' <summary>
    ''' v4で追加した項目用
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>承認japan.国際化　対応</remarks>
    Private Function ChgDecimalpoint(ByRef source As DataObjectV401.CDevice) As Boolean

        ' Runs the same conversion on all three data sets. It always returns True, because
        ' failures inside single program keys stay inside the per-key overload.
        ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
        ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
        ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)

        Return True
    End Function

    Private Function ChgDecimalpoint(ByRef source As DataObjectV401.Device.Address.CProgramKeyCollection) As Boolean

        ' Each key is converted on its own and its Boolean result is ignored, so one failing key
        ' does not stop the others.
        For i As Integer = 0 To source.Count - 1
            ChgDecimalpoint(source(i))
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns a new string and does not assign to source. Parsing tries French format first, then
    ''' US format. "1,5" parses as 1.5 under fr-FR. "1.5" fails there and then parses as 1.5 under
    ''' en-US. "1,500" is read as 1.5 by the French parse, not 1500. The value is then written with
    ''' the current culture's separator. Null, empty or unparsable input comes back unchanged.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As String) As String
        Dim dRes As Double

        Dim sourceStr = source
        If String.IsNullOrEmpty(sourceStr) = True Then
            Return source
        End If



        Try
            dRes = Convert.ToDouble(sourceStr, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
            sourceStr = Convert.ToString(dRes, System.Globalization.CultureInfo.CurrentCulture)
        Catch ex As System.Exception
            Try
                dRes = Convert.ToDouble(sourceStr, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
                sourceStr = Convert.ToString(dRes, System.Globalization.CultureInfo.CurrentCulture)
            Catch exx As System.Exception
                'わかんなくなっちゃった・・・
            End Try
        End Try
        Return sourceStr
    End Function

    ''' <summary>
    ''' Converts the scan size, erase margins, bind value and the date, page and stamp position
    ''' adjustments. An exception stops at the failing field, keeps the fields already converted and
    ''' returns False.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As DataObjectV401.Device.Address.CProgramKey) As Boolean
        Try
            With source.ScanConfiguration.OriginalSize
                .Dimension.X = ChgDecimalpoint(.Dimension.X)
                .Dimension.Y = ChgDecimalpoint(.Dimension.Y)
            End With
            With source.ScanConfiguration.OriginalErase
                .Center = ChgDecimalpoint(.Center)
                .Top = ChgDecimalpoint(.Top)
                .Bottom = ChgDecimalpoint(.Bottom)
                .Left = ChgDecimalpoint(.Left)
                .Right = ChgDecimalpoint(.Right)
            End With
            source.ScanConfiguration.Bind.Value = ChgDecimalpoint(source.ScanConfiguration.Bind.Value)

            With source.PrintConfiguration.TextPrintInfo
                With .DateStamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With

                With .PageStamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With
                With .Stamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With

            End With

        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function
#End Region

End Class



End Namespace
