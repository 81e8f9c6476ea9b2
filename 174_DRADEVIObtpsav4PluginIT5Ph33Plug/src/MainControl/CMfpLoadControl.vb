' Loads one device's settings, either through the SDK load controller or from a locally managed
' file, and prepares the settings window for it. FirstLoadDeviceSetting may first run a super
' restore, then builds the FDeviceView form with a title naming the loaded functions.
' LoadDeviceSetting runs the load, fills defaults into DeviceDataB02 and validates it, then copies
' it into the other two data sets. The load methods share m_Device, m_DeviceManagementInfo,
' m_LoadResult and m_LastError, and replace the management info with the one returned by the SDK
' or restore step. The ChgDecimalpoint overloads rewrite decimal strings in locally loaded program
' keys into the current culture.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main.SuperRestore
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace MainControl
    Partial Public Class CMfpLoadControl

        Private m_IT5Ph33Plugin As CIT5Ph33Plugin
        Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_Device As DataObjectV67.CDevice

        Private m_DataFolderPath As String

        Private m_LogFolderPath As String

        Private m_HelpFolderPath As String

        ''' <summary>
        ''' Set by the load methods and returned by executeLoad; loadLocalMfpInfo only sets it when
        ''' a device was loaded.
        ''' </summary>
        Private m_LoadResult As Boolean

        Private m_LastSdkError As Integer

        ''' <summary>
        ''' Holds NO_ERROR after a successful local load and the SDK's code after a failed SDK load.
        ''' </summary>
        Private m_LastError As v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR

        ''' <summary>
        ''' When True, the SDK load runs without logging or log folder creation, and no error
        ''' message boxes are shown.
        ''' </summary>
        Private m_Reload As Boolean
        Private m_Parent As FDeviceView

        Private m_LogFile As String


        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, _
                        ByVal _IT5Ph33Plugin As CIT5Ph33Plugin, _
                       ByVal _Parent As System.Windows.Forms.Form, Optional ByVal _Reload As Boolean = False)

            Me.m_DataFolderPath = _DataFolderPath
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_HelpFolderPath = _HelpFolderPath
            Me.m_DeviceManagementInfo = _DeviceManagementInfo
            Me.m_IT5Ph33Plugin = _IT5Ph33Plugin
            m_Reload = _Reload
            m_Parent = _Parent
        End Sub

        Public Function FirstLoadDeviceSetting() As System.Windows.Forms.Form

            ' The super restore runs only when the DeviceSetting function is configured to load
            ' and restore is enabled. Once it runs, no form is returned unless Execute succeeds
            ' and leaves restore disabled.
            Dim loadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.DeviceSetting)
            If loadConfig IsNot Nothing AndAlso _
               loadConfig.DoLoad AndAlso _
               Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable Then

                Dim airsRestoreControl As CSuperRestoreControl
                airsRestoreControl = New CSuperRestoreControl(Me.m_DeviceManagementInfo, _
                                                          Me.m_IT5Ph33Plugin.LogFolderPath, _
                                                          Me.m_IT5Ph33Plugin.DataFolderPath, _
                                                          Me.m_IT5Ph33Plugin.HelpFolderPath)

                If airsRestoreControl.Init(Me.m_IT5Ph33Plugin.DataFolderPath, Me.m_IT5Ph33Plugin.CryptoKey) Then
                    If airsRestoreControl.Execute() = False Then
                        Return Nothing
                    ElseIf airsRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                        Return Nothing
                    End If
                Else
                    ' When Init fails, restore is turned off on the current info, but the info is
                    ' still replaced below by the restore control's own DeviceManagementInfo.
                    Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                    Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                End If

                Me.m_DeviceManagementInfo = airsRestoreControl.DeviceManagementInfo
            End If

            Dim frmMainDeviceSetting As New FDeviceView(m_IT5Ph33Plugin)

            frmMainDeviceSetting.LogFolderPath = Me.m_LogFolderPath

            ' TargetDevice takes whatever m_Device holds at this point; only the load methods set
            ' it.
            frmMainDeviceSetting.TargetDevice = m_Device

            frmMainDeviceSetting.TargetDeviceManagementInfo = Me.m_DeviceManagementInfo

            Dim title As String = ""

            ' Example: with AddressSetting and AdminSetting loaded, in that list order, the title
            ' reads '<address text>/<admin text> - Group:Register:Host'. With no function loaded
            ' it starts with ' - '.
            Dim loadconf As InterfaceDefine.DeviceManagement.CLoadConfig
            With (Me.m_DeviceManagementInfo)
                For ii As Integer = 0 To .LoadConfigList.Count - 1
                    loadconf = .LoadConfigList.Item(ii)
                    Select Case loadconf.FunctionKind
                        Case CEnumDefine.EFunction.AdressSetting
                            If loadconf.DoLoad = True Then
                                If title <> "" Then title = title & "/"
                                title = title & CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                            End If
                        Case CEnumDefine.EFunction.AdminSetting
                            If loadconf.DoLoad = True Then
                                If title <> "" Then title = title & "/"
                                title = title & CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                            End If
                        ' DeviceSetting takes its title text from the AuthSetting resource.
                        Case CEnumDefine.EFunction.DeviceSetting
                            If loadconf.DoLoad = True Then
                                If title <> "" Then title = title & "/"
                                title = title & CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                            End If
                    End Select
                Next
                title = title & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With

            frmMainDeviceSetting.Text = title

            Return frmMainDeviceSetting
        End Function

        Public ReadOnly Property LastError() As v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_LastError
            End Get
        End Property

        Public Function LoadDeviceSetting() As DataObjectV67.CDevice
            ' A failed load returns Nothing and leaves the data sets and the parent form
            ' untouched.
            If executeLoad() = False Then Return Nothing

            Dim mfpInfo As CDevice = m_Device
            Dim deviceData As DataObjectV67.Device.CDeviceData = mfpInfo.DeviceDataB02
            ' Defaults are filled in before validation, so the validator sees the completed B02
            ' data.
            Utility.CCommon.SettingDefaultCollection(deviceData, m_Device.IsA4Device)
            mfpInfo.DeviceDataB02 = deviceData

            mfpInfo = m_Device
            deviceData = mfpInfo.DeviceDataB02
            Utility.CCommon.AllValidator(deviceData, m_Device)
            mfpInfo.DeviceDataB02 = deviceData

            ' DeviceData and DeviceDataB01 each get a separate copy of the validated B02 data. All
            ' three start equal, but later edits to one do not reach the others.
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy()
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy()
            Me.m_Parent.DeviceData = Me.m_Device

            Return Me.m_Device
        End Function

        ''' <summary>
        ''' Loads the device, or its local file when the device is managed as one (the local load
        ''' reports its progress as done); True when the data was read.
        ''' </summary>
        Private Function executeLoad() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfoV4()
                ' The handler is attached just before the event is raised, so the parent's
                ' progress handler receives 100 for the local load, which reports no steps of its
                ' own.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                loadMfpInfo()
            End If
            Return m_LoadResult
        End Function

        Private Sub loadMfpInfo()
            Dim loadCtrl As SdkLibV67.PublicInterface.CLoadController = Nothing
            Try
                Dim bEnableLogging As Boolean
                Dim bCreateLogFolder As Boolean
                ' On a reload the controller runs without logging or log folder creation.
                bEnableLogging = Not m_Reload
                bCreateLogFolder = Not m_Reload

                loadCtrl = New SdkLibV67.PublicInterface.CLoadController(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_IT5Ph33Plugin.CryptoKey, Me.m_DeviceManagementInfo, Me.m_Parent, bEnableLogging, bCreateLogFolder, m_Reload)

                loadCtrl.SysOID_Collection = m_IT5Ph33Plugin.TargetDeviceKeyCollection
                loadCtrl.Execute()
                ' On success the SDK's device and management info replace the held ones. On
                ' failure the error codes are kept for LastError and the old values stay.
                Me.m_LoadResult = loadCtrl.LoadResult
                If Me.m_LoadResult = True Then
                    Me.m_Device = loadCtrl.Device
                    Me.m_DeviceManagementInfo = loadCtrl.DeviceManagementInfo
                Else
                    Me.m_LastSdkError = loadCtrl.LastSdkError
                    Me.m_LastError = loadCtrl.LastError

                    Dim mesbox As CMessageBox
                    If Me.m_Reload = False Then
                        ' NO_ERROR and USER_CANCEL show nothing. Any other error shows the log
                        ' limit message when the OpenAPI error names that limit, and the generic
                        ' load error otherwise.
                        Select Case m_LastError
                            Case SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                            Case SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Case Else
                                mesbox = New CMessageBox(m_IT5Ph33Plugin.MessageBoxTitle)
                                If loadCtrl.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                                    mesbox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                                Else
                                    mesbox.ShowErrorMsg("Message_LoadError", "")
                                End If
                        End Select
                    End If

                End If
            Catch ex As Exception
                ' An exception from creating or running the controller counts as a failed load,
                ' shown as the generic error unless reloading.
                Me.m_LoadResult = False
                If Me.m_Reload = False Then
                    Dim errbox As New CMessageBox(m_IT5Ph33Plugin.MessageBoxTitle)
                    errbox.ShowErrorMsg("Message_LoadError", "")
                End If
            Finally
                ' Drops the controller and forces a collection whether the load succeeded, failed
                ' or threw. Exceptions mark the load as failed.
                loadCtrl = Nothing
                GC.Collect()
            End Try
        End Sub

        ''' <summary>
        ''' Leaves m_LoadResult and m_LastError unchanged when no device is loaded.
        ''' </summary>
        Private Sub loadLocalMfpInfo()
            Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_IT5Ph33Plugin.CryptoKey)
            If Me.m_Device IsNot Nothing Then
                Me.m_LoadResult = True
                Me.m_LastError = v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            End If
        End Sub

        Public ReadOnly Property LogFile() As String
            Get
                ' Never returns Nothing; an unset log file name reads as an empty string.
                If (m_LogFile Is Nothing) Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property

        Public Event OnNextLocal As OnNextLocalEventHandler

        ''' <summary>
        ''' True when every public static member name of SDKWSDLFileName matches a file name,
        ''' without extension, in the WSDL folder. The scan stops at the first name without a file,
        ''' so members A and B with only A.wsdl present give False. With no members at all, fndex
        ''' stays 0 and the result is True. m_DataFolderPath must end with a path separator, because
        ''' the folder name is appended to it directly.
        ''' </summary>
        Private Function chkwsdl() As Boolean

            Dim ty As System.Type = GetType(Define.Schema.Constant.Parameter.SDKWSDLFileName)
            Dim myMembers() As System.Reflection.MemberInfo = ty.GetMembers(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)

            Dim fileArr() As String
            fileArr = System.IO.Directory.GetFiles(Me.m_DataFolderPath & "Define\IT5Ph33Plugin\WSDL")
            For i As Integer = 0 To fileArr.Length - 1
                fileArr(i) = System.IO.Path.GetFileNameWithoutExtension(fileArr(i))
            Next
            Dim fndex As Integer = 0

            For Each memberinfo As System.Reflection.MemberInfo In myMembers
                fndex = Array.IndexOf(fileArr, memberinfo.Name)
                If fndex < 0 Then
                    Exit For
                End If
            Next

            If (fndex >= 0) Then
                Return True
            End If

            Return False

        End Function

        Private Sub loadLocalMfpInfoV4()
            Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_IT5Ph33Plugin.CryptoKey)
            If Me.m_Device IsNot Nothing Then
                ' Decimal strings are converted before the SDK sequence runs.
                ChgDecimalpoint(Me.m_Device)

                Try
                    m_LastError = v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    Dim mySDKSeq As SdkLibV67.ComSequence.CDetailInfoLoadSequence = _
                        New SdkLibV67.ComSequence.CDetailInfoLoadSequence(Me.m_LogFolderPath, Me.m_DataFolderPath, Me.m_IT5Ph33Plugin.CryptoKey, Not m_Reload, Not m_Reload, m_Reload)

                    mySDKSeq.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    mySDKSeq.Parent = Me.m_Parent

                    Dim ii As Integer

                    ' Makes up to three attempts at ExtractforLacal. After each failure it waits
                    ' ten seconds, and it stops retrying once chkwsdl finds every WSDL file
                    ' present, so three failures add thirty seconds of waiting.
                    For ii = 0 To 2
                        Try
                            mySDKSeq.ExtractforLacal()
                            Exit For
                        Catch ex As Exception
                            System.Threading.Thread.Sleep(10000)
                            If (chkwsdl()) Then
                                Exit For
                            End If
                        End Try
                    Next

                    ' Deletes every .wsdl file (the extension check ignores case) whose name does
                    ' not start with Change, Create or Set. For example, GetInfo.wsdl is removed,
                    ' while SetInfo.wsdl and GetInfo.xml are kept. The prefix check is
                    ' case-sensitive.
                    Dim fn As String() = System.IO.Directory.GetFiles(Me.m_DataFolderPath & "Define\IT5Ph33Plugin\WSDL")
                    Dim cnt As Integer = 0
                    For cnt = 0 To fn.Length - 1
                        If (System.IO.Path.GetExtension(fn(cnt)).ToUpper().Equals(".WSDL") _
                            AndAlso Not System.IO.Path.GetFileNameWithoutExtension(fn(cnt)).StartsWith("Change") _
                                AndAlso Not System.IO.Path.GetFileNameWithoutExtension(fn(cnt)).StartsWith("Create") _
                                    AndAlso Not System.IO.Path.GetFileNameWithoutExtension(fn(cnt)).StartsWith("Set")) Then

                            System.IO.File.Delete(fn(cnt))

                        End If
                    Next

                Catch ex As Exception

                End Try

                ' Reached whether or not the block above threw, since its errors are swallowed;
                ' only a missing local file makes the load fail.
                Me.m_LoadResult = True
                Me.m_LastError = v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            Else
                Me.m_LoadResult = False
            End If
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' DeviceData, DeviceDataB01 and DeviceDataB02 must all be set; the program keys of each
        ''' are converted in place.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
            ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
            ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
            ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)
            Return True
        End Function

        Private Function ChgDecimalpoint(ByRef source As DataObjectV67.Device.Address.CProgramKeyCollection) As Boolean
            For ii As Integer = 0 To source.Count - 1
                ChgDecimalpoint(source(ii))
            Next
            Return True
        End Function

        ''' <summary>
        ''' Parses first with fr-FR, where ',' is the decimal mark, then with en-US, and writes the
        ''' number back in the current culture. With an en-US current culture, '12,5' becomes
        ''' '12.5'. '12.5' is rejected by fr-FR, so the en-US attempt reads it and it stays '12.5'.
        ''' Because fr-FR is tried first, '1,234' is read as 1.234. Null, empty, or text that
        ''' neither culture parses comes back unchanged.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String
            Dim tmpS As String = source
            If String.IsNullOrEmpty(tmpS) Then
                Return source
            End If
            Dim tmpD As Double
            Try
                tmpD = Convert.ToDouble(tmpS, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
                tmpS = Convert.ToString(tmpD, System.Globalization.CultureInfo.CurrentCulture)
            Catch ex As Exception
                Try
                    tmpD = Convert.ToDouble(tmpS, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
                    tmpS = Convert.ToString(tmpD, System.Globalization.CultureInfo.CurrentCulture)
                Catch ex2 As Exception
                End Try
            End Try
            Return tmpS
        End Function


        ''' <summary>
        ''' Converts the scan size, the erase margins, the bind value and the three stamp position
        ''' adjustments. An exception stops the remaining conversions and returns False, and fields
        ''' already converted keep their new values.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As DataObjectV67.Device.Address.CProgramKey) As Boolean
            Try

                With source.ScanConfiguration
                    With .OriginalSize
                        .Dimension.X = ChgDecimalpoint(.Dimension.X)
                        .Dimension.Y = ChgDecimalpoint(.Dimension.Y)
                    End With
                    With .OriginalErase
                        .Center = ChgDecimalpoint(.Center)
                        .Top = ChgDecimalpoint(.Top)
                        .Bottom = ChgDecimalpoint(.Bottom)
                        .Left = ChgDecimalpoint(.Left)
                        .Right = ChgDecimalpoint(.Right)
                    End With
                    With .Bind
                        .Value = ChgDecimalpoint(.Value)
                    End With
                End With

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
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Progress callback; the local load passes 100.
        ''' </summary>
        Public Delegate Sub OnNextLocalEventHandler(ByVal sender As Double)

    End Class
End Namespace
