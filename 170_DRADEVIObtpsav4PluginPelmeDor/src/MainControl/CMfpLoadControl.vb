' Loads a device's settings, either from the device itself or from a local file, and prepares the
' device view window that shows them. The constructor only stores folders, management info, the
' plugin object, the parent window and the reload flag. FirstLoadDeviceSetting may run super
' restore first, then creates the view and its title. LoadDeviceSetting calls executeLoad, then
' normalises DeviceDataB02 and copies it into the other two data sets. The load routines share
' m_Device, m_DeviceManagementInfo, m_LoadResult and m_LastError, and callers read the results
' through LastError and DeviceManagementInfo.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.PublicInterface
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace MainControl
    Partial Public Class CMfpLoadControl

        Private m_PelmeDor As CPelmeDor
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_Device As CDevice

        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String

        ''' <summary>
        ''' Set True by a successful load. loadLocalMfpInfo leaves it unchanged when the file is not
        ''' found.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As CSdkSequence.ESDKLIBERROR
        ''' <summary>
        ''' When True, the controller and sequence are told not to read settings or detail info, and
        ''' no error boxes are shown.
        ''' </summary>
        Private m_Reload As Boolean

        ''' <summary>
        ''' The constructor assigns a Form here, so at run time the argument must be an FDeviceView
        ''' or the implicit conversion throws.
        ''' </summary>
        Private m_Parent As GUI.Main.FDeviceView
        Private m_LogFile As String

        ''' <summary>
        ''' m_Device stays Nothing until one of the load routines succeeds.
        ''' </summary>
        Public Sub New(_DeviceManagementInfo As CDeviceManagementInfo, _DataFolderPath As String, _LogFolderPath As String, _HelpFolderPath As String, _PelmeDor As CPelmeDor, _Parent As Form, Optional _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo

            m_PelmeDor = _PelmeDor
            m_Reload = _Reload
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' Returns Nothing when super restore fails, or when it is still enabled after Execute;
        ''' otherwise returns the new view. The view receives m_Device as it stands at this call.
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form
            'SuperRestoreの実行からここまでを行う
            If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AllFunction).DoLoad = True Then
                If m_DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                    Dim sf As New GUI.Main.SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo,
                                                              m_PelmeDor.LogFolderPath,
                                                              m_PelmeDor.DataFolderPath,
                                                              m_PelmeDor.HelpFolderPath)
                    If sf.Init(m_PelmeDor.DataFolderPath, m_PelmeDor.CryptoKey) = True Then
                        If sf.Execute() = False Then
                            Return Nothing
                        End If
                        If sf.DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                            Return Nothing
                        End If
                    Else
                        ' When Init fails, super restore is switched off on the current info and
                        ' its file name is cleared, so loading continues without it.
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                    End If
                    m_DeviceManagementInfo = sf.DeviceManagementInfo
                End If
            End If


            Dim f As New GUI.Main.FDeviceView(m_PelmeDor)
            f.LogFolderPath = m_LogFolderPath

            f.TargetDevice = m_Device
            f.TargetDeviceManagementInfo = m_DeviceManagementInfo

            ' The title joins labels for the enabled DeviceAddress, AdministratorSetting and
            ' AllFunction entries with "/", in list order, then appends the group, register and
            ' host names. Example: address and admin enabled gives "AddrLabel/AdminLabel -
            ' G1:R1:hostA". With none enabled, the title starts with " - ".
            Dim text As String = ""
            With m_DeviceManagementInfo
                For i As Integer = 0 To .LoadConfigList.Count - 1
                    Dim t As CLoadConfig = .LoadConfigList.Item(i)
                    Select Case t.FunctionKind
                        Case EFunction.DeviceAddress
                            If t.DoLoad = False Then
                                Continue For
                            End If
                            If text <> "" Then text &= "/"
                            text &= CResource.GetResource("Message_LastAccess_AddressSetting")
                        Case EFunction.AdministratorSetting
                            If t.DoLoad = False Then
                                Continue For
                            End If
                            If text <> "" Then text &= "/"
                            text &= CResource.GetResource("Message_LastAccess_AdminSetting")
                        Case EFunction.AllFunction
                            If t.DoLoad = True Then
                                If text <> "" Then text &= "/"
                                text &= CResource.GetResource("Message_LastAccess_AuthSetting")
                            End If
                    End Select
                Next
                text &= " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            f.Text = text

            Return f
        End Function

        ''' <summary>
        ''' Holds the controller's error from the last failed device load, or 0 after a successful
        ''' local load. In every other case it keeps its previous value.
        ''' </summary>
        Public ReadOnly Property LastError As CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property


#Region "LoadDeviceSetting"
        ''' <summary>
        ''' Defaults are filled in before validation, so the validator sees the completed
        ''' collection. Each step reads DeviceDataB02 into a local and writes it back through the
        ''' property.
        ''' </summary>
        Public Function LoadDeviceSetting() As CDevice
            If Me.executeLoad() = False Then
                Return Nothing
            End If
            With m_Device
                Dim data = .DeviceDataB02
                Utility.CCommon.SettingDefaultCollection(data)
                .DeviceDataB02 = data
            End With
            With m_Device
                Dim data = .DeviceDataB02
                Utility.CCommon.AllValidator(data, m_Device)
                .DeviceDataB02 = data
            End With
            ' All three data sets start as equal copies of the validated DeviceDataB02, and the
            ' parent view is given the device.
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy()
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy()
            m_Parent.DeviceData = m_Device
            Return m_Device
        End Function
#End Region

#Region "ログイン"
        Private Sub loadMfpInfo()
            Dim loadControl As CLoadController
            ' Any exception counts as a failed load. m_LastError and m_Device then keep the
            ' values they had before the call.
            Try
                ' Both flags are the inverse of m_Reload, so a reload skips reading settings and
                ' detail info.
                Dim LoadSetting As Boolean = (Not m_Reload)        '設定を読み込む場合True
                Dim DetailInfo As Boolean = (Not m_Reload)         '詳細情報を取得する場合True
                loadControl = New CLoadController(m_LogFolderPath, m_DataFolderPath, m_PelmeDor.CryptoKey,
                                                  m_DeviceManagementInfo, m_Parent, LoadSetting, DetailInfo, m_Reload)
                loadControl.SysOID_Collection = m_PelmeDor.TargetDeviceKeyCollection

                loadControl.Execute()

                ' On success, the device and the management info are both taken from the
                ' controller.
                m_LoadResult = loadControl.LoadResult
                If m_LoadResult = True Then
                    m_Device = loadControl.Device
                    m_DeviceManagementInfo = loadControl.DeviceManagementInfo
                Else
                    m_LastSdkError = loadControl.LastSdkError
                    m_LastError = loadControl.LastError

                    If Not (m_Reload) Then
                        Select Case m_LastError
                            ' For these two error values the method leaves without a message box;
                            ' Exit Try still runs the Finally block.
                            Case 0, 67
                                Exit Try
                        End Select

                        Dim msg As New CMessageBox(m_PelmeDor.MessageBoxTitle)

                        ' One specific OpenAPI error gets its own message; every other failure
                        ' shows the generic load error.
                        If loadControl.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                            msg.ShowErrorMsg("Message_OverInspectLogLimit")
                        Else
                            msg.ShowErrorMsg("Message_LoadError")
                        End If

                    End If


                End If
            Catch ex As Exception
                m_LoadResult = False
                If Not (m_Reload) Then
                    Dim msg As New CMessageBox(m_PelmeDor.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_LoadError")
                End If
            Finally
                ' Runs after every outcome: the controller reference is dropped and a full garbage
                ' collection is forced on each call.
                loadControl = Nothing
                'メモリの解放 - Test
                GC.Collect()
            End Try
        End Sub

        ''' <summary>
        ''' If no local file is loaded, m_Device becomes Nothing, but m_LoadResult and m_LastError
        ''' keep their earlier values.
        ''' </summary>
        Private Sub loadLocalMfpInfo()
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_PelmeDor.CryptoKey)
            If m_Device Is Nothing = False Then
                m_LoadResult = True
                m_LastError = 0
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Returns "" instead of Nothing, and stores it so later reads return the same value.
        ''' </summary>
        Public ReadOnly Property LogFile() As String
            Get
                If m_LogFile Is Nothing Then m_LogFile = ""
                Return m_LogFile
            End Get
        End Property

        Public Event OnNextLocal(sender As Double)

        ''' <summary>
        ''' Returns True only when every public static member name of SDKWSDLFileName matches a file
        ''' name, without extension, in the WSDL folder. The loop stops at the first name with no
        ''' match. Example: members A and B with only A.wsdl present leaves hit at -1, so the result
        ''' is False. A type with no such members also gives False. The folder path is built by
        ''' string concatenation, so m_DataFolderPath must end with a separator. GetFiles throws if
        ''' the folder is missing.
        ''' </summary>
        Private Function chkwsdl() As Boolean
            Dim wsdlfilename As Reflection.MemberInfo()
            Dim chktype As Type = GetType(Define.Schema.Constant.Parameter.SDKWSDLFileName)
            wsdlfilename = chktype.GetMembers(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            Dim filelist As String() = IO.Directory.GetFiles((m_DataFolderPath + "Define\PelmeDor\WSDL"))
            filelist = Array.ConvertAll(filelist, Function(p As String) IO.Path.GetFileNameWithoutExtension(p))
            Dim hit As Integer = -1
            For Each wf As Reflection.MemberInfo In wsdlfilename
                hit = Array.IndexOf(filelist, wf.Name)
                If hit < 0 Then
                    Exit For
                End If
            Next
            If hit >= 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Loads the local file, then extracts detail info and deletes the WSDL files that were
        ''' extracted. The device counts as loaded even if extraction fails, because the outer Catch
        ''' still reaches the success assignments below.
        ''' </summary>
        Private Sub loadLocalMfpInfoV4()
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_PelmeDor.CryptoKey)
            If m_Device Is Nothing = False Then
                'ピリオド小数点文字をカンマにする
                ChgDecimalpoint(m_Device)
                Dim retrycnt As Integer
                Try
                    m_LastError = 0
                    Dim sequence As New CDetailInfoLoadSequence(m_LogFolderPath, m_DataFolderPath, m_PelmeDor.CryptoKey, Not (m_Reload), Not (m_Reload), m_Reload)
                    sequence.DeviceManagementInfo = m_DeviceManagementInfo
                    sequence.Parent = m_Parent

                    retrycnt = 0
' Up to three attempts are made. Each failure waits 10 seconds, and a complete WSDL set found by
' chkwsdl counts as success. After the third failure, retrycnt is 3 and control falls through to
' extracted anyway.
retry:
                    Try
                        sequence.ExtractforLacal()
                        GoTo extracted
                    Catch ex As Exception
                        Threading.Thread.Sleep(10000)
                        If chkwsdl() = True Then
                            GoTo extracted
                        End If
                    End Try
                    retrycnt += 1
                    If retrycnt <= 2 Then
                        GoTo retry
                    End If

extracted:
                    ' Deletes every .wsdl file, matched case-insensitively, whose name does not
                    ' start with Change, Create or Set. The prefix test is case-sensitive.
                    Dim filelist As String() = IO.Directory.GetFiles((m_DataFolderPath + "Define\PelmeDor\WSDL"))
                    For i = 0 To filelist.Length - 1
                        If IO.Path.GetExtension(filelist(i)).ToUpper.Equals(".WSDL") Then
                            If IO.Path.GetFileNameWithoutExtension(filelist(i)).StartsWith("Change") Then
                                Continue For
                            End If
                            If IO.Path.GetFileNameWithoutExtension(filelist(i)).StartsWith("Create") Then
                                Continue For
                            End If
                            If IO.Path.GetFileNameWithoutExtension(filelist(i)).StartsWith("Set") Then
                                Continue For
                            End If

                            IO.File.Delete(filelist(i))
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Extraction and cleanup errors are swallowed above, so a loaded file always ends
                ' as a successful load with error 0.
                m_LoadResult = True
                m_LastError = 0
            Else
                m_LoadResult = False
            End If
        End Sub

        ''' <summary>
        ''' FirstLoadDeviceSetting and a successful loadMfpInfo may reassign this, so it should be
        ''' read after those calls.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo As CDeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
        End Property

#Region "小数点のピリオドをカンマに変換する"
        ''' <summary>小数点のピリオドをカンマに変換する</summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>判定結果 変換した値を返却</returns>
        ''' <remarks></remarks>
        Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
            ' DeviceData, DeviceDataB01 and DeviceDataB02 must all be non-Nothing; any one that is
            ' Nothing throws here.
            ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
            ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
            ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)

            Return True
        End Function

        ''' <summary>小数点のピリオドをカンマに変換する</summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>判定結果 変換した値を返却</returns>
        ''' <remarks></remarks>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKeyCollection) As Boolean

            ' Each key's Boolean result is ignored, so a failure in one key does not stop the
            ' remaining keys.
            For i = 0 To source.Count - 1
                ChgDecimalpoint(source(i))
            Next

            Return True
        End Function
        ''' <summary>
        ''' Text is parsed first as fr-FR, where comma is the decimal mark, then as en-US, and is
        ''' re-formatted in the current culture. Example: "12,5" parses as 12.5 and becomes "12.5"
        ''' under an en-US current culture. Empty text, or text neither culture can parse, comes
        ''' back unchanged. Only the return value carries the result; source is not reassigned.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String
            Dim result As Double
            Dim txt As String = source
            If String.IsNullOrEmpty(txt) Then
                Return source
            End If
            Try
                result = Convert.ToDouble(txt, Globalization.CultureInfo.GetCultureInfo("fr-FR"))
                txt = Convert.ToString(result, Globalization.CultureInfo.CurrentCulture)
            Catch ex1 As Exception
                Try
                    result = Convert.ToDouble(txt, Globalization.CultureInfo.GetCultureInfo("en-US"))
                    txt = Convert.ToString(result, Globalization.CultureInfo.CurrentCulture)
                Catch ex2 As Exception
                End Try
            End Try

            Return txt
        End Function

        ''' <summary>小数点のピリオドをカンマに変換する</summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>判定結果 変換した値を返却</returns>
        ''' <remarks></remarks>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
            ' One exception, such as a Nothing sub-object, stops the rest of this key. Fields
            ' converted before it stay converted and False is returned.
            Try
                With source.ScanConfiguration
                    With .OriginalSize
                        .Dimension.X = ChgDecimalpoint(.Dimension.X)
                        .Dimension.Y = ChgDecimalpoint(.Dimension.Y)
                    End With
                    'OriginalErase
                    With .OriginalErase
                        .Center = ChgDecimalpoint(.Center)
                        .Top = ChgDecimalpoint(.Top)
                        .Bottom = ChgDecimalpoint(.Bottom)
                        .Left = ChgDecimalpoint(.Left)
                        .Right = ChgDecimalpoint(.Right)
                    End With
                    'Bind
                    With .Bind
                        .Value = ChgDecimalpoint(.Value)
                    End With
                End With
                With source.PrintConfiguration.TextPrintInfo
                    'DateStamp
                    With .DateStamp.PositionAdjust
                        .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                    End With
                    'PageStamp
                    With .PageStamp.PositionAdjust
                        .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                    End With
                    'Stamp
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
#End Region

    End Class

End Namespace
