' Reads a device's settings, either from a local file or from the device through CLoadController,
' and prepares them for the FDeviceView form. FirstLoadDeviceSetting runs the optional
' super-restore step and builds the titled view form. LoadDeviceSetting then calls executeLoad,
' which picks the local-file or device path, and normalizes the loaded data. The load routines
' share state through fields: they set m_LoadResult, m_Device, m_DeviceManagementInfo and the
' error fields, which LoadDeviceSetting and the DeviceManagementInfo and LastError properties read
' afterwards. Local-file data also has the decimal text in its program keys rewritten for the
' current culture.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV34.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence


Namespace MainControl
Public Class CMfpLoadControl
#Region "新メンバ変数"
  Private m_iOpPh20Plugin As CiOpPh20Plugin
  Private m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo 'ControlPanel情報
  Private m_Device As CDevice                                                                             'デバイス情報
  Private m_DataFolderPath As String
  Private m_LogFolderPath As String
  Private m_HelpFolderPath As String
  ''' <summary>
  ''' True only after the last load succeeded; executeLoad returns it, and LoadDeviceSetting stops
  ''' when it is False.
  ''' </summary>
  Private m_LoadResult As Boolean
  ''' <summary>
  ''' SDK error code, copied from the controller only when a device load fails.
  ''' </summary>
  Private m_LastSdkError As Integer
  Private m_LastError As CSdkSequence.ESDKLIBERROR
  ''' <summary>
  ''' When True, the device load skips super restore and the inspection log, and no error message
  ''' boxes are shown.
  ''' </summary>
  Private m_Reload As Boolean
  Private m_Parent As FDeviceView
#End Region

#Region "旧メンバ変数"
  Private m_LogFile As String
#End Region

#Region "コンストラクタ"
  Public Sub New(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _iOpPh20Plugin As CiOpPh20Plugin, ByVal _Parent As Form, Optional _Reload As Boolean = False)
    m_DataFolderPath = _DataFolderPath
    m_LogFolderPath = _LogFolderPath
    m_HelpFolderPath = _HelpFolderPath
    m_DeviceManagementInfo = _DeviceManagementInfo
    m_iOpPh20Plugin = _iOpPh20Plugin
    m_Reload = _Reload
    ' The form passed must be an FDeviceView or Nothing, otherwise CType throws an
    ' InvalidCastException; LoadDeviceSetting and the local progress handler use this field.
    m_Parent = CType(_Parent, FDeviceView)
  End Sub
#End Region

#Region "First Load Device"
  Public Function FirstLoadDeviceSetting() As Form


    '▼SuperRestore処理
    Dim Load1 As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SuperRestore)

    ' Super restore runs only when a SuperRestore load config exists, is marked to load, and super
    ' restore is enabled; in every other case the management info is used as it is.
    If Not Load1 Is Nothing Then
      If Load1.DoLoad Then
        If Not m_DeviceManagementInfo.SuperRestoreInfo.Enable Then
        Else
          Dim fSuperRestore As New SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo, _
                                                                     m_iOpPh20Plugin.LogFolderPath, _
                                                                     m_iOpPh20Plugin.DataFolderPath, _
                                                                     m_iOpPh20Plugin.HelpFolderPath)

          ' If initialisation fails, super restore is turned off, its file name is cleared, and
          ' loading carries on as normal.
          If Not fSuperRestore.Init(m_iOpPh20Plugin.DataFolderPath, m_iOpPh20Plugin.CryptoKey) Then

            '既定値を設定する
            m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
            m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
          Else
            ' Nothing is returned to abort when Execute reports failure, or when super restore is
            ' still enabled after it, so no view form is created in either case.
            If Not fSuperRestore.Execute Then

              ''中止
              Return Nothing
            End If

            If fSuperRestore.DeviceManagementInfo.SuperRestoreInfo.Enable Then

              ''スーパーリストアに移行

              'キャンセル

              Return Nothing
            End If
          End If
          '以降の処理を可能とする。
          m_DeviceManagementInfo = fSuperRestore.DeviceManagementInfo
        End If
      Else
        'Web経由の場合
      End If
    End If
    '▲SuperRestore処理

    Dim m_Parent As New FDeviceView(m_iOpPh20Plugin)
    m_Parent.LogFolderPath = m_LogFolderPath
    m_Parent.TargetDevice = m_Device
    m_Parent.TargetDeviceManagementInfo = m_DeviceManagementInfo

    ''Name(Title設定)
    Dim FormName As String = ""
    With m_DeviceManagementInfo
      ' The title lists the display texts of the loaded address, admin and auth functions in
      ' LoadConfigList order, joined by '/'; other functions add nothing. For example, with
      ' AddressSetting and AuthSetting loaded it becomes '<address text>/<auth text> -
      ' Group:Register:Host', and with none loaded it starts with ' - '.
      For cnt As Integer = 0 To .LoadConfigList.Count - 1
        Dim c1 As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = .LoadConfigList.Item(cnt)

        Select Case c1.FunctionKind
          Case bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressSetting
            If c1.DoLoad Then
              If Not FormName = "" Then FormName += "/"
              FormName += CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
            End If
          Case bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminInfo
            If c1.DoLoad Then
              If Not FormName = "" Then FormName += "/"
              FormName += CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
            End If
          Case bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthSetting
            If c1.DoLoad Then
              If Not FormName = "" Then FormName += "/"
              FormName += CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
            End If
        End Select
      Next
      FormName = FormName & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
    End With

    m_Parent.Text = FormName

    Return m_Parent
  End Function
  ''' <summary>
  ''' Set only by the load routines: the device path copies it from the controller on failure, and
  ''' the local-file path sets NO_ERROR on success.
  ''' </summary>
  Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
    Get
      Return m_LastError
    End Get

  End Property
#End Region

#Region "Call Read"
  ''' <summary>
  ''' Returns Nothing when the load fails. On success, defaults are filled in and validated in
  ''' DeviceDataB02, the settings as stored on the device. DeviceData and DeviceDataB01 are then
  ''' made copies of it, so all three start equal before any edit, and the result is also handed to
  ''' the parent view.
  ''' </summary>
  Public Function LoadDeviceSetting() As CDevice
    If Not executeLoad() Then
      Return Nothing
    End If

    ''デフォルト値に置き換える

    '製品側で読み込んだのがB02
    CCommon.SettingDefaultCollection(m_Device.DeviceDataB02)
    CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)

    '製品側に保存のB02をDevice.DeviceData、opPh20で設定変更された場合はB01
    m_Device.DeviceData = m_Device.DeviceDataB02.Copy
    m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

    ''本体設定のをコントロールに反映
    m_Parent.DeviceData = m_Device

    Return m_Device
  End Function

  ''' <summary>
  ''' Any exception here is caught, m_LoadResult is set to False and, unless reloading, the general
  ''' load error message is shown. m_Device and the error fields stay as they were.
  ''' </summary>
  Private Sub loadMfpInfo()
    Dim lc As CLoadController = Nothing
    Try
      ' On a reload, both super restore and the inspection log are skipped, and the reload flag
      ' itself is passed to the controller as well.
      Dim p_bolSuperRestore As Boolean = Not m_Reload
      Dim p_bolInspectLog As Boolean = Not m_Reload
      lc = New CLoadController(m_LogFolderPath, m_DataFolderPath, m_iOpPh20Plugin.CryptoKey, m_DeviceManagementInfo, m_Parent, p_bolSuperRestore, p_bolInspectLog, m_Reload)

      ' The plugin's target-device key collection must be handed over before Execute runs.
      lc.SysOID_Collection = m_iOpPh20Plugin.TargetDeviceKeyCollection

      lc.Execute()

      m_LoadResult = lc.LoadResult
      ' Device and management info are taken from the controller only on success. On failure the
      ' SDK and library errors are kept for LastError, and m_Device is left unchanged.
      If m_LoadResult Then
        m_Device = lc.Device
        m_DeviceManagementInfo = lc.DeviceManagementInfo
      Else
        m_LastSdkError = lc.LastSdkError
        m_LastError = lc.LastError

        If Not m_Reload Then
          ' NO_ERROR and USER_CANCEL show nothing. Any other error shows the inspection-log-limit
          ' message when the OpenAPI error is GeneralOverInspectLogLimit, or else the general load
          ' error.
          Select Case m_LastError
            Case CSdkSequence.ESDKLIBERROR.NO_ERROR, CSdkSequence.ESDKLIBERROR.USER_CANCEL
            Case Else
              Dim msg As New CMessageBox(m_iOpPh20Plugin.MessageBoxTitle)
              If lc.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                msg.ShowErrorMsg("Message_OverInspectLogLimit", "")
              Else
                msg.ShowErrorMsg("Message_LoadError", "")
              End If

          End Select
        End If
      End If

    Catch ex As Exception
      m_LoadResult = False
      If Not m_Reload Then
        Dim msg As New CMessageBox(m_iOpPh20Plugin.MessageBoxTitle)
        msg.ShowErrorMsg("Message_LoadError", "")
      End If

    Finally
      lc = Nothing
      ' The controller reference is dropped and a full collection is forced on every exit, whether
      ' the load succeeded or failed.
      GC.Collect()
    End Try

  End Sub

#End Region

#Region "Call Load"
  ''' <summary>
  ''' Reads from the local file when the device is managed from one, else from the device.
  ''' </summary>
  Private Function executeLoad() As Boolean
    If m_DeviceManagementInfo.IsLocalFileManagement Then
      loadLocalMfpInfoV4()
      ' The parent's OnNextProgress is attached and immediately sent 100, so the parent's progress
      ' reaches 100 once the file read is done.
      AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
      RaiseEvent OnNextLocal(100)
    Else
      loadMfpInfo()
    End If
    Return m_LoadResult
  End Function

  Private Sub loadLocalMfpInfo()
    m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_iOpPh20Plugin.CryptoKey)
    If Not m_Device Is Nothing Then
      m_LoadResult = True
      m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
    End If
  End Sub
#End Region

#Region "旧プロパティー"
  ''' <summary>
  ''' Returns an empty string instead of Nothing while no log file name is set.
  ''' </summary>
  Public ReadOnly Property LogFile() As String
    Get
      If m_LogFile Is Nothing Then m_LogFile = ""
      Return m_LogFile
    End Get
  End Property
#End Region

#Region "ローカルファイルの読み込み"
  Public Event OnNextLocal(ByVal sender As Double)
  ''' <summary>
  ''' A failed read sets m_LoadResult to False and leaves m_LastError as it was. On success, the
  ''' decimal text in the program keys is converted before the result is flagged.
  ''' </summary>
  Private Sub loadLocalMfpInfoV4()
    m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_iOpPh20Plugin.CryptoKey)
    If Not m_Device Is Nothing Then
      ChgDecimalpoint(m_Device)
      m_LoadResult = True
      m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
    Else
      m_LoadResult = False
    End If
  End Sub
  Public ReadOnly Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Get
      Return m_DeviceManagementInfo
    End Get
  End Property
#End Region

#Region "少数点数の変換"
  ''' <summary>
  ''' Converts the program keys of all three data sets: DeviceData, DeviceDataB01 and DeviceDataB02.
  ''' Each must be non-null, or a NullReferenceException escapes to the caller.
  ''' </summary>
  Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
    Me.ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
    Me.ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
    Me.ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)

    Return True
  End Function
  Private Function ChgDecimalpoint(ByRef source As DataObjectV34.Device.Address.CProgramKeyCollection) As Boolean
    ' The per-key result is ignored, so one failing key does not stop the remaining keys from
    ' being converted.
    For ii As Integer = 0 To source.Count - 1
      Me.ChgDecimalpoint(source.Item(ii))
    Next

    Return True
  End Function
  ''' <summary>
  ''' Reads the text as a French-formatted number first and falls back to US format, then writes it
  ''' in the current culture. For example, '12,5' parses as 12.5 and comes back as '12.5' under
  ''' en-US. Null or empty text, and text neither culture can parse, is returned unchanged; the
  ''' argument itself is never modified.
  ''' </summary>
  Private Function ChgDecimalpoint(ByRef source As String) As String
    Dim val As Double
    Dim copy As String

    copy = source
    If String.IsNullOrEmpty(copy) Then Return source

    Try
      val = Convert.ToDouble(copy, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
      copy = Convert.ToString(val, System.Globalization.CultureInfo.CurrentCulture)
    Catch Err1 As Exception
      Try
        val = Convert.ToDouble(copy, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
        copy = Convert.ToString(val, System.Globalization.CultureInfo.CurrentCulture)
      Catch ex As Exception
      End Try
    End Try

    Return copy
  End Function

  Private Function ChgDecimalpoint(ByRef source As DataObjectV34.Device.Address.CProgramKey) As Boolean
    ' Fields are converted in order. If any access throws, the earlier fields stay converted, the
    ' remaining ones are left untouched, and False is returned.
    Try
      source.ScanConfiguration.OriginalSize.Dimension.X = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalSize.Dimension.X)
      source.ScanConfiguration.OriginalSize.Dimension.Y = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalSize.Dimension.Y)
      source.ScanConfiguration.OriginalErase.Center = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalErase.Center)
      source.ScanConfiguration.OriginalErase.Top = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalErase.Top)
      source.ScanConfiguration.OriginalErase.Bottom = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalErase.Bottom)
      source.ScanConfiguration.OriginalErase.Left = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalErase.Left)
      source.ScanConfiguration.OriginalErase.Right = Me.ChgDecimalpoint(source.ScanConfiguration.OriginalErase.Right)
      source.ScanConfiguration.Bind.Value = Me.ChgDecimalpoint(source.ScanConfiguration.Bind.Value)
      source.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value)
      source.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value)
      source.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value)
      source.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value)
      source.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value)
      source.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value = Me.ChgDecimalpoint(source.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value)
    Catch ex As Exception
      Return False
    End Try
    Return True
  End Function

#End Region

End Class
End Namespace
