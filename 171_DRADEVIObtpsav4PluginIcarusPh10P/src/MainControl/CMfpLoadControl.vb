' Loads a device's settings for the plugin's device view, either live through CLoadController or
' from an encrypted local file, and prepares the view form. LoadDeviceSetting runs executeLoad,
' which picks the local or live path. Each path fills m_Device, m_LoadResult and m_LastError.
' LoadDeviceSetting then fills defaults into DeviceDataB02, validates it, and copies it into the
' other two data sets. FirstLoadDeviceSetting may first run a super restore, which replaces
' m_DeviceManagementInfo, and builds the FDeviceView titled from the enabled load functions.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.SdkLibV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports DRADEVIO.bt.psa.v4.PSLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Schema
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main

Namespace MainControl


    Partial Public Class CMfpLoadControl
        Private m_IcarusPh10Plugin As CIcarusPh10Plugin

        'Data-Manager 2018.06.19 ins start
        Private m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        'Data-Manager 2018.06.19 ins end

        Private m_Device As DataObjectV65.CDevice

        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String


        ''' <summary>
        ''' True only after a load that produced a device; executeLoad returns it.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        ''' <summary>
        ''' Taken from the load controller on a failed live load, and set to NO_ERROR when a local
        ''' load yields a device.
        ''' </summary>
        Private m_LastError As SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR
        ''' <summary>
        ''' False means a first load: backup and recover environments are requested and failures
        ''' show a message box; True suppresses both.
        ''' </summary>
        Private m_Reload As Boolean
        Private m_Parent As FDeviceView


        Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _IcarusPh10Plugin As IcarusPh10Plugin.CIcarusPh10Plugin, ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_HelpFolderPath = _HelpFolderPath
            Me.m_DeviceManagementInfo = _DeviceManagementInfo
            Me.m_IcarusPh10Plugin = _IcarusPh10Plugin
            m_Reload = _Reload
            ' DirectCast throws when _Parent is not an FDeviceView; the view later receives the
            ' loaded device and the local progress report.
            m_Parent = DirectCast(_Parent, FDeviceView)

        End Sub

        'Super-Restore 2017.03.05 ins start
        Public Function FirstLoadDeviceSetting() As Form

            ' Super restore runs only when a FirstLoad entry exists, is set to load, and super
            ' restore is enabled; otherwise the form is built straight from the current info.
            Dim _LoadControl As InterfaceDefine.DeviceManagement.CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction._10_00_FirstLoad)

            If _LoadControl IsNot Nothing Then
                If _LoadControl.DoLoad AndAlso m_DeviceManagementInfo.SuperRestoreInfo.Enable Then

                    Dim _SuperRestoreControl As New GUI.Main.SuperRestore.CSuperRestoreControl(Me.m_DeviceManagementInfo, Me.m_IcarusPh10Plugin.LogFolderPath, Me.m_IcarusPh10Plugin.DataFolderPath, Me.m_IcarusPh10Plugin.HelpFolderPath)
                    'BackupV4 2017.12.01 mod start
                    If _SuperRestoreControl.Init(Me.m_IcarusPh10Plugin.DataFolderPath, m_IcarusPh10Plugin.CryptoKey) Then
                        'BackupV4 2017.12.01 mod end
                        If _SuperRestoreControl.Execute = False Then
                            'キャンセルされたのでプラグインを終了
                            Return Nothing
                        End If
                        ' Super restore still being enabled after Execute ends the call without a
                        ' form, the same outcome as a cancel.
                        If _SuperRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                            Return Nothing
                        End If
                    Else
                        'Fileがないので有効ではない
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                        ' After either branch, the super restore control's DeviceManagementInfo
                        ' replaces m_DeviceManagementInfo and becomes the info given to the form.
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                    End If
                    'Data-Manager 2018.06.19 mod start
                    Me.m_DeviceManagementInfo = _SuperRestoreControl.DeviceManagementInfo

                End If

            End If

            Dim _FunctionForm As New GUI.Main.FDeviceView(Me.m_IcarusPh10Plugin)

            _FunctionForm.LogFolderPath = Me.m_LogFolderPath
            ' m_Device is whatever the last load on this instance left, Nothing if none has run.
            _FunctionForm.TargetDevice = Me.m_Device
            _FunctionForm.TargetDeviceManagementInfo = Me.m_DeviceManagementInfo
            Dim tmpString As String = ""
            With Me.m_DeviceManagementInfo

                ' Each enabled AddressSetting, DeviceSetting or FirstLoad entry adds its label in
                ' list order, joined by "/", then group, register name and host follow. Example:
                ' AddressSetting and FirstLoad enabled gives "<address label>/<auth label> -
                ' G:R:H"; with none enabled the title starts with " - ".
                For i As Integer = 0 To .LoadConfigList.Count - 1
                    Dim _Config = .LoadConfigList.Item(i)
                    Select Case _Config.FunctionKind

                        Case InterfaceDefine.CEnumDefine.EFunction._10_02_AdderssSetting
                            If _Config.DoLoad = False Then
                                Continue For
                            Else
                                If tmpString <> "" Then tmpString &= "/"
                                tmpString &= Library.CResource.GetResource("Message_LastAccess_AddressSetting")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction._10_01_DeviceSetting
                            If _Config.DoLoad = False Then
                                Continue For
                            Else
                                If tmpString <> "" Then tmpString &= "/"
                                tmpString &= Library.CResource.GetResource("Message_LastAccess_AdminSetting")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction._10_00_FirstLoad
                            If _Config.DoLoad = False Then
                                Continue For
                            Else
                                If tmpString <> "" Then tmpString &= "/"
                                tmpString &= Library.CResource.GetResource("Message_LastAccess_AuthSetting")
                            End If
                        Case Else
                            Continue For
                    End Select
                Next
                tmpString = tmpString & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With

            _FunctionForm.Text = tmpString
            Return _FunctionForm

        End Function
        'Super-Restore 2017.03.05 ins end

        Public ReadOnly Property LastError() As SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_LastError
            End Get
        End Property



        ''' <summary>
        ''' Returns Nothing when executeLoad fails. Otherwise DeviceDataB02 gets defaults and then
        ''' validation against the device, each result stored back before the next step reads it.
        ''' </summary>
        Public Function LoadDeviceSetting() As DataObjectV65.CDevice

            If executeLoad() = False Then Return Nothing

            Dim _Tmp As DataObjectV65.CDevice = Me.m_Device

            Dim temp As DataObjectV65.Device.CDeviceData = _Tmp.DeviceDataB02

            Utility.CCommon.SettingDefaultCollection(temp)

            _Tmp.DeviceDataB02 = temp

            temp = _Tmp.DeviceDataB02

            Utility.CCommon.AllValidator(temp, Me.m_Device)

            _Tmp.DeviceDataB02 = temp

            ' DeviceData and DeviceDataB01 become separate copies of the processed DeviceDataB02,
            ' so all three start with equal content.
            Me.m_Device.DeviceData = Me.m_Device.DeviceDataB02.Copy
            'BackupV4 2017.12.01 ins start
            Me.m_Device.DeviceDataB01 = Me.m_Device.DeviceDataB02.Copy

            'BackupV4 2017.12.01 ins end

            m_Parent.DeviceData = Me.m_Device

            Return Me.m_Device

        End Function

        ''' <summary>
        ''' Runs the live load; every outcome sets m_LoadResult, from the controller or False on an
        ''' exception.
        ''' </summary>
        Private Sub loadMfpInfo()

            Dim _LoadController As CLoadController

            Try

                Dim RecoverEnvironment As Boolean
                Dim BackupEnvironment As Boolean
                ' Both environment flags are True on a first load and False on a reload.
                RecoverEnvironment = Me.m_Reload = False
                BackupEnvironment = Me.m_Reload = False

                'BackupV4 2017.12.01 mod start
                _LoadController = New CLoadController(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_IcarusPh10Plugin.CryptoKey, Me.m_DeviceManagementInfo, Me.m_Parent, BackupEnvironment, RecoverEnvironment, Me.m_Reload)
                'BackupV4 2017.12.01 mod end
                'Set load results r404
                _LoadController.SysOID_Collection = m_IcarusPh10Plugin.TargetDeviceKeyCollection
                'Set load results r404 end
                _LoadController.Execute()

                ' On success the controller's device and management info replace the stored ones;
                ' on failure both stay as they were.
                Me.m_LoadResult = _LoadController.LoadResult
                If Me.m_LoadResult = True Then
                    Me.m_Device = _LoadController.Device
                    Me.m_DeviceManagementInfo = _LoadController.DeviceManagementInfo
                Else
                    Me.m_LastSdkError = _LoadController.LastSdkError
                    Me.m_LastError = _LoadController.LastError
                    ' A message box is shown only on a first load, and only when the error is
                    ' neither UserCancel nor Success. An exception counts as a failed load and
                    ' shows the generic load error.
                    If Me.m_Reload = False Then
                        If Me.m_LastError <> SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL Then
                            If Me.m_LastError <> SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                                Dim _MessageBox As New v4.Plugin.IcarusPh10Plugin.Library.CMessageBox(Me.m_IcarusPh10Plugin.MessageBoxTitle)
                                ' The controller's last OpenAPI error selects the over-limit
                                ' message instead of the generic load error.
                                If _LoadController.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                                    _MessageBox.ShowErrorMsg("Message_OverInspectLogLimit")
                                Else
                                    _MessageBox.ShowErrorMsg("Message_LoadError")
                                End If
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                Me.m_LoadResult = False
                If Me.m_Reload = False Then
                    Dim _MessageBox As New v4.Plugin.IcarusPh10Plugin.Library.CMessageBox(Me.m_IcarusPh10Plugin.MessageBoxTitle)
                    _MessageBox.ShowErrorMsg("Message_LoadError")
                End If
            Finally
                'Load関係は全てClearする
                _LoadController = Nothing
                GC.Collect()

            End Try

        End Sub

        ''' <summary>
        ''' Loads the device, or its local file under local file management (which reports its progress
        ''' as done at once); True when the data was read.
        ''' </summary>
        Private Function executeLoad() As Boolean
            ' The parent's handler is attached after the local load, so the report reaches the
            ' parent whether or not a device was read; the live path raises no OnNextLocal.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfoV4()
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                loadMfpInfo()
            End If
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' Reads the local file without the decimal and WSDL handling of the V4 variant.
        ''' m_LoadResult and m_LastError change only when a device is read, so a failure keeps their
        ''' earlier values.
        ''' </summary>
        Private Sub loadLocalMfpInfo()

            Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, m_IcarusPh10Plugin.CryptoKey)

            If Me.m_Device IsNot Nothing Then
                Me.m_LoadResult = True
                Me.m_LastError = SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            End If

        End Sub

        Private m_LogFile As String
        Public ReadOnly Property LogFile() As String
            Get
                ' Nothing becomes an empty string on first read, so callers never get Nothing.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property

        'sub進捗  2017.06.01 ins start
        Public Event OnNextLocal(ByVal sender As Double)
        'sub進捗  2017.06.01 ins end

        Private Function chkwsdl() As Boolean

            ' True only when, for every public static member of SDKWSDLFileName, the WSDL folder
            ' holds a file whose name without extension equals the member name, case-sensitive.
            ' The loop stops at the first missing name. Example: members A and B with files A.wsdl
            ' and C.wsdl give index 0, then -1, so False. With no members index stays 0 and the
            ' result is True.
            Dim tmp As Type = GetType(IcarusPh10Plugin.Define.Schema.Constant.Parameter.SDKWSDLFileName)

            Dim fields() As System.Reflection.MemberInfo = tmp.GetMembers(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)

            Dim fiArray As String()
            ' The data folder path must end with a separator, since the subfolder is appended
            ' directly; a missing folder makes GetFiles throw.
            fiArray = System.IO.Directory.GetFiles(Me.m_DataFolderPath & "Define\IcarusPh10Plugin\WSDL")

            Dim index As Integer = 0

            For Each fld As System.Reflection.MemberInfo In fields
                index = Array.IndexOf(Array.ConvertAll(fiArray, Function(f As String) System.IO.Path.GetFileNameWithoutExtension(f)), fld.Name)
                If index < 0 Then
                    Exit For
                End If
            Next

            If index >= 0 Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Reads the file, normalizes decimal strings in program keys, extracts the detail info
        ''' sequence, and removes WSDL files outside the Change, Create and Set groups. A device
        ''' that was read always counts as a successful load, because extraction and cleanup errors
        ''' are swallowed. A Nothing device sets m_LoadResult False and leaves m_LastError
        ''' unchanged.
        ''' </summary>
        Private Sub loadLocalMfpInfoV4()

            'Local Load 2017.09.07 ins Start
            Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, m_IcarusPh10Plugin.CryptoKey)
            If Me.m_Device IsNot Nothing Then
                Call Me.ChgDecimalpoint(Me.m_Device)

                Try
                    Me.m_LastError = SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' The two environment flags are the reverse of m_Reload, as in the live load.
                    Dim _SdkSequence As New CDetailInfoLoadSequence(Me.m_LogFolderPath, Me.m_DataFolderPath, m_IcarusPh10Plugin.CryptoKey, Not Me.m_Reload, Not Me.m_Reload, Me.m_Reload)
                    _SdkSequence.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    _SdkSequence.Parent = Me.m_Parent

                    Dim i As Integer = 0
                    ' Up to three attempts are made; after each failure the loop waits 10 seconds,
                    ' then stops early if chkwsdl finds every expected WSDL file. Three failures
                    ' with files missing give i = 1, 2, 3 and about 30 seconds of waiting. An
                    ' exception from chkwsdl skips the cleanup below.
                    Do While i <= 2
                        Try
                            _SdkSequence.ExtractforLacal()
                            Exit Do
                        Catch ex As Exception
                            System.Threading.Thread.Sleep(10000)
                            If chkwsdl() = True Then
                                Exit Do
                            End If

                        End Try
                        i += 1
                        If i > 2 Then

                            Exit Do

                        End If

                    Loop

                    Dim FiArray() As String
                    FiArray = System.IO.Directory.GetFiles(Me.m_DataFolderPath & "Define\IcarusPh10Plugin\WSDL")

                    ' Deletes each file with a .wsdl extension, in any casing, whose base name
                    ' starts with none of Change, Create or Set. GetDevice.wsdl is deleted, while
                    ' SetDevice.wsdl and Change.xml stay.
                    For i = 0 To FiArray.Length - 1
                        If System.IO.Path.GetExtension(FiArray(i)).ToUpper.Equals(".WSDL") Then
                            If Not System.IO.Path.GetFileNameWithoutExtension(FiArray(i)).StartsWith("Change") Then
                                If Not System.IO.Path.GetFileNameWithoutExtension(FiArray(i)).StartsWith("Create") Then
                                    If Not System.IO.Path.GetFileNameWithoutExtension(FiArray(i)).StartsWith("Set") Then
                                        System.IO.File.Delete(FiArray(i))
                                    End If
                                End If
                            End If
                        End If

                    Next

                Catch ex As Exception
                End Try

                'Analyze-Log 2018.01.23 mod start
                Me.m_LoadResult = True
                Me.m_LastError = SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            Else
                'Analyze-Log 2018.01.23 mod end

                Me.m_LoadResult = False

            End If

        End Sub

        ''' <summary>
        ''' Can differ from the info passed to the constructor, since super restore and a successful
        ''' live load replace it.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' Converts program keys of all three data sets. A Nothing data set or address throws here,
        ''' outside the caller's Try.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As DataObjectV65.CDevice) As Boolean

            Me.ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
            'BackupV4 2017.12.01 mod start
            Me.ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
            Me.ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)
            'BackupV4 2017.12.01 mod end

            Return True

        End Function

        ''' <summary>
        ''' A key that fails returns False, which is ignored, so the remaining keys are still
        ''' converted.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As DataObjectV65.Device.Address.CProgramKeyCollection) As Boolean

            For na As Integer = 0 To source.Count - 1
                Me.ChgDecimalpoint(source(na))
            Next

            Return True

        End Function

        ''' <summary>
        ''' Parses with French rules first, where the comma is the decimal separator, then US rules,
        ''' and writes back in the current culture. Example: "12,5" parses as 12.5 and becomes
        ''' "12.5" under en-US; "1,234" is read as 1.234, not 1234. Unparsable, Nothing or empty
        ''' input comes back unchanged.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String

            Dim _conv As String = source
            Dim _db_conv As Double

            If String.IsNullOrEmpty(_conv) Then
                Return source

            Else
                Try
                    'CultureInfo 2016.07.07 mod start
                    _db_conv = Convert.ToDouble(_conv, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
                    _conv = Convert.ToString(_db_conv, System.Globalization.CultureInfo.CurrentCulture)

                Catch ex As Exception
                    Try
                        _db_conv = Convert.ToDouble(_conv, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
                        _conv = Convert.ToString(_db_conv, System.Globalization.CultureInfo.CurrentCulture)

                    Catch ex2 As Exception
                    End Try

                End Try

                Return _conv

            End If

        End Function

        ''' <summary>
        ''' Converts the scan size, erase margins and bind value, then the date, page and plain
        ''' stamp position adjustments. An exception stops the rest for this key and returns False,
        ''' keeping conversions already done.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As DataObjectV65.Device.Address.CProgramKey) As Boolean

            Try

                '-- ScanConfiguration --
                With source.ScanConfiguration

                    '- OriginalSize -
                    With .OriginalSize
                        .Dimension.X = Me.ChgDecimalpoint(.Dimension.X)
                        .Dimension.Y = Me.ChgDecimalpoint(.Dimension.Y)
                    End With

                    '- OriginalErase -
                    With .OriginalErase
                        .Center = Me.ChgDecimalpoint(.Center)
                        .Top = Me.ChgDecimalpoint(.Top)
                        .Bottom = Me.ChgDecimalpoint(.Bottom)
                        .Left = Me.ChgDecimalpoint(.Left)
                        .Right = Me.ChgDecimalpoint(.Right)
                    End With

                    '- Bind -
                    With .Bind
                        .Value = Me.ChgDecimalpoint(.Value)
                    End With


                End With


                '-- PrintConfiguration --
                With source.PrintConfiguration.TextPrintInfo

                    '- DateStamp -
                    With .DateStamp.PositionAdjust
                        .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
                    End With

                    '- PageStamp -
                    With .PageStamp.PositionAdjust
                        .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
                    End With

                    '- Stamp -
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

    End Class

End Namespace
