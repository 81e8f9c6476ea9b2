' Reads a device's settings and writes them back, each in one of two ways: through a managed local
' file or through the SDK load and write controllers, chosen by IsLocalFileManagement.
' CMfpLoadControl first prepares the view form with FirstLoadDeviceSetting, which may run a super
' restore and which titles the form from the loaded functions. Its LoadDeviceSetting then runs
' executeLoad and normalizes the result. CMfpWriteControl follows the same pattern through
' executeWrite. In both classes the private load and write routines report only through
' m_LoadResult, m_Device and the last-error fields, which the public methods read after the
' routine returns.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace MainControl

#Region " CMfpLoadControl "

  Partial Public Class CMfpLoadControl

#Region " Member "
    Private m_AmrPh10Plugin As CAmrPh10Plugin
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    ''' <summary>
    ''' Filled only by a successful load, so it stays Nothing until LoadDeviceSetting has run and
    ''' succeeded.
    ''' </summary>
    Private m_Device As CDevice
    Private m_DataFolderPath As String
    Private m_LogFolderPath As String
    Private m_HelpFolderPath As String
    ''' <summary>
    ''' Set by whichever load path ran and returned by executeLoad; it stays False unless a path
    ''' sets it to True.
    ''' </summary>
    Private m_LoadResult As Boolean
    Private m_LastSdkError As Integer
    Private m_LastError As CSdkSequence.ESDKLIBERROR
    ''' <summary>
    ''' When True, the load runs without login and logout and shows no error message boxes.
    ''' </summary>
    Private m_Reload As Boolean
    ''' <summary>
    ''' Typed as FDeviceView, so the Form passed to the constructor must be an FDeviceView for the
    ''' assignment to succeed.
    ''' </summary>
    Private m_Parent As GUI.Main.FDeviceView

#End Region 'Member

#Region " Constructor "

    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _AmrPh10Plugin As CAmrPh10Plugin, _
    ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)

      Me.m_DataFolderPath = _DataFolderPath
      Me.m_LogFolderPath = _LogFolderPath
      Me.m_HelpFolderPath = _HelpFolderPath
      Me.m_DeviceManagementInfo = _DeviceManagementInfo
      Me.m_AmrPh10Plugin = _AmrPh10Plugin
      Me.m_Reload = _Reload
      Me.m_Parent = _Parent
    End Sub

#End Region 'Constructor

#Region " Method "

    Public Function FirstLoadDeviceSetting() As Form
      Dim dmLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication)

      If dmLoadConfig IsNot Nothing Then
        If dmLoadConfig.DoLoad Then
          If Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable Then
            Dim superRect As New AmrPh10Plugin.GUI.Main.SuperRestore.CSuperRestoreControl(Me.m_DeviceManagementInfo, Me.m_AmrPh10Plugin.LogFolderPath, Me.m_AmrPh10Plugin.DataFolderPath, Me.m_AmrPh10Plugin.HelpFolderPath)
            ' If Init fails, super restore is switched off and its file name cleared, and the form
            ' is still built.
            If superRect.Init(Me.m_AmrPh10Plugin.DataFolderPath, Me.m_AmrPh10Plugin.CryptoKey) Then
              If superRect.Execute = False Then
                Return Nothing
              Else
                ' The restore ran but super restore is still enabled, so no form is returned.
                If superRect.DeviceManagementInfo.SuperRestoreInfo.Enable Then
                  Return Nothing
                End If
              End If
            Else
              Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
              Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
            End If
            ' Takes on the management info as super restore left it, including the flags cleared
            ' above.
            Me.m_DeviceManagementInfo = superRect.DeviceManagementInfo
          End If
        End If

      End If

      Dim ref As New AmrPh10Plugin.GUI.Main.FDeviceView(Me.m_AmrPh10Plugin)
      ref.LogFolderPath = Me.m_LogFolderPath
      ' m_Device is set only by a load, so if this runs before LoadDeviceSetting the view receives
      ' Nothing.
      ref.TargetDevice = Me.m_Device
      ref.TargetDeviceManagementInfo = Me.m_DeviceManagementInfo

      ' The title joins the names of the loaded functions with "/" in list order and then appends
      ' " - Group:Register:Host". For example, with Administrator and Authentication loaded the
      ' title is "Admin/Auth - G:R:H", using the resource texts. With no function loaded it begins
      ' with " - ".
      Dim title As String = ""
      Dim dmLc As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
      With Me.m_DeviceManagementInfo
        For i As Integer = 0 To .LoadConfigList.Count - 1
          dmLc = .LoadConfigList.Item(i)

          Select Case dmLc.FunctionKind
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.PartsAddressSetting
              If dmLc.DoLoad = False Then
                Continue For
              End If

              If title <> "" Then
                title += "/"
              End If
              title += CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator
              If dmLc.DoLoad = False Then
                Continue For
              End If

              If title <> "" Then
                title += "/"
              End If
              title += CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication
              If dmLc.DoLoad = False Then
                Continue For
              End If

              If title <> "" Then
                title += "/"
              End If
              title += CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
          End Select
        Next

        title += " - " + .GroupName + ":" + .RegisterName + ":" + .HostAddress
      End With

      CType(ref, Form).Text = title

      Return ref
    End Function

    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
      Get
        Return Me.m_LastError
      End Get
    End Property

    Public Function LoadDeviceSetting() As CDevice

      ' A failed load leaves the caller with Nothing. The load routine may already have shown the
      ' reason in a message box.
      If Me.executeLoad = False Then
        Return Nothing
      End If

      Dim actData As CDevice = Me.m_Device
      ' Defaults are filled and validated on DeviceDataB02 only. Separate copies of it then
      ' replace DeviceData and DeviceDataB01, so all three start equal but do not share objects.
      CCommon.SettingDefaultCollection(actData.DeviceDataB02)
      CCommon.AllValidator(actData.DeviceDataB02, Me.m_Device)
      Me.m_Device.DeviceData = Me.m_Device.DeviceDataB02.Copy
      Me.m_Device.DeviceDataB01 = Me.m_Device.DeviceDataB02.Copy
      Me.m_Parent.DeviceData = Me.m_Device

      Return Me.m_Device
    End Function

    Private Sub loadMfpInfo()
      Dim ctrl As v4.SdkLibV41.PublicInterface.CLoadController
      Try
        Dim logIn As Boolean, logOut As Boolean
        ' A reload skips both login and logout.
        logIn = Not (Me.m_Reload)
        logOut = Not (Me.m_Reload)

        ctrl = New v4.SdkLibV41.PublicInterface.CLoadController(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_AmrPh10Plugin.CryptoKey, Me.m_DeviceManagementInfo, Me.m_Parent, logIn, logOut, Me.m_Reload)
        ' Passes the plugin's target device key collection to the controller before Execute.
        ctrl.SysOID_Collection = CType(Me.m_AmrPh10Plugin.TargetDeviceKeyCollection, v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
        ctrl.Execute()

        Me.m_LoadResult = ctrl.LoadResult
        ' Device and management info are adopted only on success. On failure both keep their
        ' earlier values and only the error fields change.
        If Me.m_LoadResult = True Then
          'Get MFP Data.
          Me.m_Device = ctrl.Device
          Me.m_DeviceManagementInfo = ctrl.DeviceManagementInfo
        Else
          Me.m_LastSdkError = ctrl.LastSdkError
          Me.m_LastError = ctrl.LastError

          If Me.m_Reload = False Then
            ' A user cancel ends silently. Every other error shows a message, with a dedicated
            ' text when the OpenApi error is GeneralOverInspectLogLimit.
            Select Case Me.m_LastError
              Case CSdkSequence.ESDKLIBERROR.USER_CANCEL _
                , CSdkSequence.ESDKLIBERROR.USER_CANCEL
                Exit Sub
              Case Else
                Dim msgbox As New CMessageBox(Me.m_AmrPh10Plugin.MessageBoxTitle)
                If ctrl.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                  msgbox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                Else
                  msgbox.ShowErrorMsg("Message_LoadError", "")
                End If
            End Select

          End If
        End If

      Catch ex As Exception
        ' Any exception counts as a failed load. Outside a reload it is reported with the generic
        ' load error message.
        Me.m_LoadResult = False
        If Me.m_Reload = False Then
          Dim msgbox As New CMessageBox(Me.m_AmrPh10Plugin.MessageBoxTitle)
          msgbox.ShowErrorMsg("Message_LoadError", "")
        End If
      Finally
        ' The controller reference is dropped and a collection is forced, whether the load
        ' succeeded or failed.
        ctrl = Nothing
        GC.Collect()
      End Try
    End Sub

    ''' <summary>
    ''' Reads from the local file when the device is managed from one, else from the device.
    ''' </summary>
    Private Function executeLoad() As Boolean
      If Me.m_DeviceManagementInfo.IsLocalFileManagement Then
        Me.loadLocalMfpInfoV4()
        ' The local path reports completion to the parent's progress handler by raising
        ' OnNextLocal with 100.
        AddHandler OnNextLocal, AddressOf Me.m_Parent.OnNextProgress
        RaiseEvent OnNextLocal(100)
      Else
        Me.loadMfpInfo()
      End If
      Return Me.m_LoadResult
    End Function

    ''' <summary>
    ''' On success this sets the result and clears the error. When the file cannot be loaded,
    ''' m_LoadResult keeps its previous value.
    ''' </summary>
    Private Sub loadLocalMfpInfo()

      Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_AmrPh10Plugin.CryptoKey)
      If Me.m_Device IsNot Nothing Then
        Me.m_LoadResult = True
        Me.m_LastError = 0
      End If
    End Sub

    Private m_LogFile As String
    ''' <summary>
    ''' Never returns Nothing: a missing value is replaced by an empty string on first read.
    ''' </summary>
    Public ReadOnly Property LogFile() As String
      Get
        If Me.m_LogFile Is Nothing Then
          Me.m_LogFile = ""
        End If
        Return Me.m_LogFile
      End Get
    End Property

    Public Event OnNextLocal(ByVal sender As Double)

    ''' <summary>
    ''' Success depends only on the local file loading. Everything inside the Try below may fail and
    ''' is swallowed, and the result is still True.
    ''' </summary>
    Private Sub loadLocalMfpInfoV4()
      Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_AmrPh10Plugin.CryptoKey)
      If Me.m_Device IsNot Nothing Then
        ' Numeric text in the program keys is rewritten in the current culture before anything
        ' else uses the loaded device.
        ChgDecimalpoint(Me.m_Device)
        Try
          Me.m_LastError = 0

          ' The three flag arguments follow the same reload rule as loadMfpInfo: no login or
          ' logout on a reload.
          Dim loadseq As New v4.SdkLibV41.ComSequence.CDetailInfoLoadSequence(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_AmrPh10Plugin.CryptoKey, Not (Me.m_Reload), Not (Me.m_Reload), Me.m_Reload)
          loadseq.DeviceManagementInfo = CType(Me.m_DeviceManagementInfo, v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
          loadseq.Parent = Me.m_Parent
          loadseq.ExtractforLacal()
          ' The path is formed by plain concatenation, so m_DataFolderPath must end with a
          ' separator.
          Dim files() As String = IO.Directory.GetFiles(Me.m_DataFolderPath & "Define\AmrPh10Plugin\WSDL")
          For i As Integer = 0 To files.Length - 1
            ' The extension match ignores case, but the prefix match is case-sensitive.
            ' "GetInfo.wsdl" is deleted, "SetInfo.WSDL" is kept, and "setInfo.wsdl" is deleted.
            If IO.Path.GetExtension(files(i)).ToUpper.Equals(".WSDL") Then
              If IO.Path.GetFileNameWithoutExtension(files(i)).StartsWith("Change") = False _
              AndAlso IO.Path.GetFileNameWithoutExtension(files(i)).StartsWith("Create") = False _
              AndAlso IO.Path.GetFileNameWithoutExtension(files(i)).StartsWith("Set") = False Then
                IO.File.Delete(files(i))
              End If
            End If
          Next
        Catch ex As Exception

        End Try

        Me.m_LoadResult = True
        Me.m_LastError = 0
      Else
        ' m_LastError is left unchanged on this failure path.
        Me.m_LoadResult = False
      End If
    End Sub

    Public ReadOnly Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
      Get
        Return Me.m_DeviceManagementInfo
      End Get
    End Property

#Region " ChgDecimalpoint "

    ''' <summary>
    ''' Converts the program keys of all three copies: DeviceData, DeviceDataB01 and DeviceDataB02.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean

      ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
      ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
      ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)

      Return True
    End Function

    Private Function ChgDecimalpoint(ByRef source As v4.DataObjectV41.Device.Address.CProgramKeyCollection) As Boolean
      Dim idx As Integer
      ' Each key's own failure is caught inside its overload, so one bad key does not stop the
      ' loop. Its False result is ignored here.
      For idx = 0 To source.Count - 1
        ChgDecimalpoint(source(idx))
      Next

      Return True
    End Function

    ''' <summary>
    ''' Reads the text as a fr-FR number first, then as en-US, and returns it formatted in the
    ''' current culture. For example, "12,5" parses in fr-FR as 12.5 and becomes "12.5" under en-US.
    ''' Text that neither culture parses comes back unchanged, as does null or empty text. The ByRef
    ''' argument itself is not modified; callers assign the returned value.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As String) As String
      Dim work As String = source
      If String.IsNullOrEmpty(work) = True Then
        Return source
      End If
      Dim val As Double
      Try
        val = Convert.ToDouble(work, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
        work = Convert.ToString(val, System.Globalization.CultureInfo.CurrentCulture)
      Catch ex As Exception
        Try
          val = Convert.ToDouble(work, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
          work = Convert.ToString(val, System.Globalization.CultureInfo.CurrentCulture)
        Catch ex2 As Exception
        End Try
      End Try
      Return work
    End Function

    Private Function ChgDecimalpoint(ByRef source As v4.DataObjectV41.Device.Address.CProgramKey) As Boolean
      ' An exception at any point, such as a missing sub-object, returns False. Fields converted
      ' before the failure keep their new values.
      Try
        With source.ScanConfiguration
          With .OriginalSize
            .Dimension.X = Me.ChgDecimalpoint(.Dimension.X)
            .Dimension.Y = Me.ChgDecimalpoint(.Dimension.Y)
          End With
          With .OriginalErase
            .Center = Me.ChgDecimalpoint(.Center)
            .Top = Me.ChgDecimalpoint(.Top)
            .Bottom = Me.ChgDecimalpoint(.Bottom)
            .Left = Me.ChgDecimalpoint(.Left)
            .Right = Me.ChgDecimalpoint(.Right)
          End With
          With .Bind
            .Value = Me.ChgDecimalpoint(.Value)
          End With
        End With
        With source.PrintConfiguration.TextPrintInfo
          With .DateStamp.PositionAdjust
            .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
            .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
          End With
          With .PageStamp.PositionAdjust
            .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
            .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
          End With
          With .Stamp.PositionAdjust
            .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
            .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
          End With
        End With
      Catch ex As Exception
        Return False
      End Try
      Return True
    End Function

#End Region 'ChgDecimalpoint

#End Region 'Method

  End Class

#End Region

#Region " CMfpWriteControl "

  Partial Public Class CMfpWriteControl

#Region " Member "
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private m_Device As CDevice
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_LoadResult As Boolean
    Private m_LastSdkError As Integer
    Private m_LastError As CSdkSequence.ESDKLIBERROR
    Private m_LastOpenApiError As String
    Private m_CryptoKey As String
    Private m_CreateUserBoxAuto As Boolean
    Private m_BoxNameToUserName As Boolean
    Private m_Parent As GUI.Main.FDeviceView
#End Region 'Member
#Region " Property "
    Public ReadOnly Property LastSdkError() As Integer
      Get
        Return Me.m_LastSdkError
      End Get
    End Property
    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
      Get
        Return Me.m_LastError
      End Get
    End Property
    Public ReadOnly Property LastOpenApiError() As String
      Get
        Return Me.m_LastOpenApiError
      End Get
    End Property
#End Region 'Property
#Region " Constructor "

    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Form)

      Me.m_LogFolderPath = _LogFolderPath
      Me.m_DataFolderPath = _DataFolderPath
      Me.m_Device = _Device
      Me.m_DeviceManagementInfo = _DeviceManagementInfo
      Me.m_CryptoKey = _CryptoKey
      Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
      Me.m_BoxNameToUserName = _BoxNameToUserName
      Me.m_Parent = _Parent
    End Sub

#End Region 'Constructor
#Region " Method "

    ''' <summary>
    ''' bolResult receives the write outcome. On success the caller gets a copy of the device, not
    ''' the object this class keeps.
    ''' </summary>
    Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice

      bolResult = Me.executeWrite()
      If bolResult Then
        Dim actData As CDevice = Me.m_Device
        ' Applies the same normalization as LoadDeviceSetting: defaults and validation on
        ' DeviceDataB02, then separate copies into DeviceData and DeviceDataB01.
        CCommon.SettingDefaultCollection(actData.DeviceDataB02)
        CCommon.AllValidator(actData.DeviceDataB02, Me.m_Device)
        Me.m_Device.DeviceData = Me.m_Device.DeviceDataB02.Copy
        Me.m_Device.DeviceDataB01 = Me.m_Device.DeviceDataB02.Copy

        Return Me.m_Device.Copy()
      Else
        Return Nothing
      End If
    End Function

    ''' <summary>
    ''' Writes to the local file when the device is managed from one, else to the device.
    ''' </summary>
    Private Function executeWrite() As Boolean
      If Me.m_DeviceManagementInfo.IsLocalFileManagement Then
        Me.writeMfpToFile()
        AddHandler OnNextLocal, AddressOf Me.m_Parent.OnNextProgress
        RaiseEvent OnNextLocal(100)
      Else
        Me.writeMfpInfo()
      End If
      ' The local path sets only m_LoadResult, so the last-error properties keep their previous
      ' values after a local write.
      Return Me.m_LoadResult
    End Function

    Private Sub writeMfpToFile()
      ' The result of the write is kept, but the device is reloaded from the file either way. If
      ' that load returns Nothing, m_Device becomes Nothing.
      Me.m_LoadResult = CLocalFileConctol.WriteToLocalFile(Me.m_Device, Me.m_DeviceManagementInfo, Me.m_DataFolderPath, Me.m_CryptoKey, Me.m_CreateUserBoxAuto)

      Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
    End Sub

    Private Sub writeMfpInfo()
      ' Only DeviceData is adjusted before the write controller receives the whole device.
      Me.preConvertData(Me.m_Device.DeviceData)
      Dim ctrl As New v4.SdkLibV41.PublicInterface.CWriteController(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_CryptoKey, Me.m_Device, Me.m_DeviceManagementInfo, Me.m_CreateUserBoxAuto, Me.m_BoxNameToUserName, Me.m_Parent)
      ctrl.Execute()

      Me.m_LoadResult = ctrl.LoadResult
      ' On failure the three error values are stored for the LastSdkError, LastError and
      ' LastOpenApiError properties. The device and management info stay as they were.
      If Me.m_LoadResult = True Then
        'Get MFP Data.
        Me.m_Device = ctrl.Device
        Me.m_DeviceManagementInfo = ctrl.DeviceManagementInfo
      Else
        Me.m_LastSdkError = ctrl.LastSdkError
        Me.m_LastError = ctrl.LastError
        Me.m_LastOpenApiError = ctrl.LastOpenApiError
      End If
    End Sub

    Private Sub preConvertData(ByVal targetData As v4.DataObjectV41.Device.CDeviceData)
      'データに不具合有の場合、その部分を修正

      Dim idx As Integer
      Dim subIdx As Integer
      ' Only address entries flagged Modified or Appended get their SMB data updated. Unchanged
      ' and deleted entries are left as they are.
      For idx = 0 To targetData.Address.AbbrCollection.Count - 1 Step 1
        Dim editFlag As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = targetData.Address.AbbrCollection(idx).EditFlag
        If editFlag = v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified _
        OrElse editFlag = v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
          CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(idx).SendConfiguration.AddressInfo)
        End If
      Next
      ' Program keys follow the same rule as the address entries above: only Modified or Appended
      ' entries are updated.
      For subIdx = 0 To targetData.Address.ProgramKeyCollection.Count - 1 Step 1
        Dim editFlag As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = targetData.Address.ProgramKeyCollection(subIdx).EditFlag
        If editFlag = v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified _
        OrElse editFlag = v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
          CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(subIdx).SendConfiguration.AddressInfo)
        End If
      Next

      ' The authentication setting is updated only when it was appended, not when it was modified.
      If targetData.Authentication.AuthSetting.EditFlag = v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
        CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
      End If

      ' The Windows network setting is updated only when the Administrator function is part of
      ' this load.
      If Me.m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator) Then
        CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
      End If
    End Sub
#End Region 'Method
    Private m_LogFile As String
    ''' <summary>
    ''' Like the load class, this property returns an empty string rather than Nothing.
    ''' </summary>
    Public ReadOnly Property LogFile() As String
      Get
        If Me.m_LogFile Is Nothing Then
          Me.m_LogFile = ""
        End If
        Return Me.m_LogFile
      End Get
    End Property
    ''' <summary>
    ''' Raised with 100 by executeWrite once a local-file write finishes.
    ''' </summary>
    Public Event OnNextLocal(ByVal sender As Double)

  End Class

#End Region

End Namespace
