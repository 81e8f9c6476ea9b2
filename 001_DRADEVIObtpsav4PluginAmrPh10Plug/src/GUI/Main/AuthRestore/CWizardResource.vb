' Turns device settings and raw setting values into display text by looking up resource keys
' through AmrPh10Resource.GetResource. Each conversion is a stateless Shared function that maps
' one input (an enum, a fixed string literal or a Boolean) to one resource key, and most return an
' empty string when the input matches none of their known values. Two Boolean predicates walk a
' CDeviceAdminSetting to decide which network fax type is active, and they turn any exception into
' False. CCheckResult in the second namespace pairs two independent sets of thirteen Boolean
' flags, one for errors and one for edits, and each set has a property that reports whether any of
' its flags is True.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports AmrPh10 = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin
Imports AmrPh10Resource = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CResource
Imports AmrPh10Utility = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' Get Label Text Follow User Op
    ''' </summary>
    Public Class CWizardResource

        ''' <summary>
        ''' Maps the simple authentication mode enum to its label. MiddleServer and any value not
        ''' listed both return an empty string, so the caller gets a blank label rather than an
        ''' exception. Passing Nothing for objAuthSetting throws a NullReferenceException when
        ''' SimpleAuthenticateMode is read.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As String

            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return AmrPh10Resource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return AmrPh10Resource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return AmrPh10Resource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return AmrPh10Resource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return AmrPh10Resource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return "" 'Not Implement
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Builds a "users / tracks" text from the two maximum counts. For example, a user maximum
        ''' of 1000 and a track maximum of 500 give "1000 / 500". The track count is computed first,
        ''' but the user count is printed first.
        ''' </summary>
        Public Shared Function GetUSerCounter(ByVal objAuthentication As DataObjectV41.Device.CAuthentication) As String

            Dim MaxTrackCount As Integer = AmrPh10Utility.CTrack.GetMaxCount(objAuthentication)
            Dim MaxUserCount As Integer = AmrPh10Utility.CUser.GetMaxCount(objAuthentication)

            ' Both operands are Strings, so + concatenates here and does not add the numbers.
            Return MaxUserCount.ToString + " / " + MaxTrackCount.ToString

        End Function

        ''' <summary>
        ''' Recognises only the two whole-string values "Passing" and "NoPassing". Any other value
        ''' returns an empty string, including Nothing, because VB string comparison treats Nothing
        ''' like an empty string.
        ''' </summary>
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String

            Select Case strLimitAction
                Case "Passing"
                    Return AmrPh10Resource.GetResource("LimitAction_Passing", "", "")
                Case "NoPassing"
                    Return AmrPh10Resource.GetResource("LimitAction_NoPassing", "", "")
                Case Else
                    Return ""

            End Select
        End Function

        ''' <summary>
        ''' The early Return means only one resource lookup runs per call. True gives ConnectEnabled
        ''' and False falls through to ConnectDisabled.
        ''' </summary>
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean) As String

            If blnWithUserAuthentication = True Then
                Return AmrPh10Resource.GetResource("ConnectEnabled", "", "")
            End If

            Return AmrPh10Resource.GetResource("ConnectDisabled", "", "")

        End Function

        ''' <summary>
        ''' Same two-way pattern as the other Boolean formatters, using the Anonymous_YES and
        ''' Anonymous_NO keys.
        ''' </summary>
        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String

            If blnLogoutDisplaySetting = True Then
                Return AmrPh10Resource.GetResource("Anonymous_YES", "", "")
            End If

            Return AmrPh10Resource.GetResource("Anonymous_NO", "", "")

        End Function

        ''' <summary>
        ''' True selects the LimitsMessage key and False selects NotLimitsMessage.
        ''' </summary>
        Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String

            If blnSendAddressLimit = True Then
                Return AmrPh10Resource.GetResource("LimitsMessage", "", "")
            End If

            Return AmrPh10Resource.GetResource("NotLimitsMessage", "", "")

        End Function

        ''' <summary>
        ''' Uses the generic Enabled and Disabled keys. GetPublicBoxLimit reuses these keys, so
        ''' changing their text changes both outputs.
        ''' </summary>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String

            If blnState = True Then
                Return AmrPh10Resource.GetResource("Enabled", "", "")
            End If

            Return AmrPh10Resource.GetResource("Disabled", "", "")

        End Function

        ''' <summary>
        ''' Return characters that show device option is installed or not.
        ''' </summary>
        ''' <param name="strState">State.</param>
        ''' <returns>Characters.</returns>
        Public Shared Function IsInstaled(ByVal strState As String) As String

            ' Both sides are upper-cased before the comparison, so "true", "True" and "TRUE" all
            ' count as installed. Any other text, such as "1" or "yes", counts as not installed. A
            ' Nothing strState throws at ToUpper because there is no guard.
            If strState.ToUpper().Equals(Boolean.TrueString.ToUpper()) = True Then
                Return AmrPh10Resource.GetResource("Message_DeviceOption_Installed", "", "")
            End If

            Return AmrPh10Resource.GetResource("Message_DeviceOption_NotInstalled", "", "")

        End Function

        ''' <summary>
        ''' Return characters that show device option is installed or not.
        ''' </summary>
        ''' <param name="blnState">State.</param>
        ''' <returns>Characters.</returns>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String

            If blnState = True Then
                Return AmrPh10Resource.GetResource("Message_DeviceOption_Installed", "", "")
            End If

            Return AmrPh10Resource.GetResource("Message_DeviceOption_NotInstalled", "", "")

        End Function

        ''' <summary>
        ''' Accepts only the literals "Device" and "Server" and returns an empty string for anything
        ''' else. GetADTicketTime tests for the same "Server" literal.
        ''' </summary>
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String

            Select Case strAuthType
                Case "Device"
                    Return AmrPh10Resource.GetResource("AuthType_Device", "", "")
                Case "Server"
                    Return AmrPh10Resource.GetResource("AuthType_Server", "", "")
                Case Else
                    Return ""

            End Select

        End Function

        ''' <summary>
        ''' Returns True only when three tests pass in order. First, the device supports fax, or it
        ''' has a prefix/suffix system connection with an HDD installed. Second, it supports a SIP
        ''' adapter. Third, the network fax type is "SipFax". Example: IsSupportFax False,
        ''' IsPrefixSuffix True, HDD installed, SIP adapter present and TypeInfo "SipFax" give True.
        ''' The same case with no HDD gives False before TypeInfo is read.
        ''' </summary>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DataObjectV41.Device.CDeviceAdminSetting) As Boolean

            Try
                With objDeviceAdminSetting

                    ' OrElse and AndAlso short-circuit. When IsSupportFax is True,
                    ' SystemConnection and LoadingOption are never read, so an empty sub-object
                    ' there cannot throw on that path.
                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax = True) OrElse _
                        ((.DeviceDetailInfo.SystemConnection.IsPrefixSuffix = True) AndAlso (.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True)) Then

                        If Not .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then

                            Return False

                        Else
                            ' Reached only when a SIP adapter is supported. The comparison is
                            ' against the exact literal "SipFax".
                            If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                                Return True
                            Else
                                Return False
                            End If

                        End If


                    End If
                End With

                ' Reached when the fax and HDD test fails, so a device with no fax route reports
                ' False without its PermanentSetting being read.
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Uses the same fax and HDD test as IsSupportSipFax but has no SIP adapter check. It
        ''' returns True only when the network fax type is exactly "IPAddressFax". Any exception
        ''' also gives False.
        ''' </summary>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DataObjectV41.Device.CDeviceAdminSetting) As Boolean

            Try
                With objDeviceAdminSetting

                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax = True) OrElse _
                        ((.DeviceDetailInfo.SystemConnection.IsPrefixSuffix = True) AndAlso (.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True)) Then

                        ' Exactly one of the two fax predicates can be True for a given TypeInfo
                        ' value, because each compares against a different literal.
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                            Return True
                        Else
                            Return False
                        End If

                    End If
                End With

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Recognises the same "BiometricAuth" and "CardAuth" literals that GetAuthMethod_Type
        ''' branches on, plus "None". Any other value returns an empty string.
        ''' </summary>
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String

            Select Case strDeviceAuthMethod
                Case "None"
                    Return AmrPh10Resource.GetResource("DeviceAuthMethod_None", "", "")
                Case "BiometricAuth"
                    Return AmrPh10Resource.GetResource("DeviceAuthMethod_BiometricAuth", "", "")
                Case "CardAuth"
                    Return AmrPh10Resource.GetResource("DeviceAuthMethod_CardAuth", "", "")
                Case Else
                    Return ""

            End Select

        End Function

        ''' <summary>
        ''' When the limit is on, the result is the Enabled text, a colon and strLimit appended
        ''' unchanged, for example "&lt;Enabled text&gt;:100". A Nothing strLimit leaves only
        ''' "&lt;Enabled text&gt;:". When the limit is off, strLimit is ignored.
        ''' </summary>
        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String

            If isLimitOn = True Then
                Return AmrPh10Resource.GetResource("Enabled", "", "") + ":" + strLimit
            End If

            Return AmrPh10Resource.GetResource("Disabled", "", "")

        End Function

        ''' <summary>
        ''' Picks a label from a nested pair of values. The outer value is the device auth method,
        ''' and the inner value is that method's action setting. Only the sub-setting for the active
        ''' method is read, so CardAuthSetting is not touched when the method is "BiometricAuth".
        ''' There is no Try block, so a Nothing sub-setting on the taken branch throws.
        ''' </summary>
        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As AdminSetting.Permanent.CAuthDeviceSetting) As String

            With AuthDeviceSetting
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        ' An inner value matching neither case leaves this Select without
                        ' returning, and control falls through to the final empty-string return.
                        Select Case .BiometricAuthSetting.BioActionSetting
                            Case "OneOnMulti"
                                Return AmrPh10Resource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", "")
                            Case "OneOnOne"
                                Return AmrPh10Resource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", "")
                        End Select

                    Case "CardAuth"
                        Select Case .CardAuthSetting.CardActionSetting
                            Case "CardOnly"
                                Return AmrPh10Resource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", "")
                            Case "CardWithPassword"
                                Return AmrPh10Resource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", "")
                        End Select

                End Select

            End With

            ' Reached for "None", for any unknown method, and for a known method whose action
            ' setting matched no case.
            Return ""

        End Function

        ''' <summary>
        ''' Only the exact value "On" selects the On text. Any other value, including an empty
        ''' string or Nothing, selects the Off text, so this function never returns an empty string.
        ''' </summary>
        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String

            If strPrinterJobStoreMode = "On" Then
                Return AmrPh10Resource.GetResource("ListColumn_SettingOn", "", "")
            Else
                Return AmrPh10Resource.GetResource("ListColumn_SettingOff", "", "")
            End If

        End Function

        ''' <summary>
        ''' For server authentication, strData is returned as it stands, with no formatting or
        ''' resource lookup. For every other mode, strData is ignored and the No_Setting text is
        ''' returned.
        ''' </summary>
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String

            If strAuthMode = "Server" Then
                Return strData
            Else
                Return AmrPh10Resource.GetResource("No_Setting", "", "")
            End If

        End Function

        ''' <summary>
        ''' Gives three outcomes. (True, True) returns AfterThePermittingLogin, (True, False)
        ''' returns Permission, and (False, either) returns NonPermission. blnLogin is consulted
        ''' only when blnPUEnable is True.
        ''' </summary>
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean) As String

            If blnPUEnable = True Then
                If blnLogin = True Then
                    Return AmrPh10Resource.GetResource("AfterThePermittingLogin", "", "")
                End If

                Return AmrPh10Resource.GetResource("Permission", "", "")

            End If

            Return AmrPh10Resource.GetResource("NonPermission", "", "")

        End Function

        ''' <summary>
        ''' Recognises only "Black" and "Color" and returns an empty string for any other value.
        ''' </summary>
        Public Shared Function GetColorManage(ByVal strColorManage As String) As String
            Select Case strColorManage
                Case "Black"
                    Return AmrPh10Resource.GetResource("ColorManageBlack", "", "")
                Case "Color"
                    Return AmrPh10Resource.GetResource("ColorManageColor", "", "")
                Case Else
                    Return ""
            End Select
        End Function

    End Class

End Namespace

Namespace GUI.Main

    ''' <summary>
    ''' Groups two independent flag sets, Errors and Edited, and creates both with each instance.
    ''' Both are public writable fields, so callers read and set flags through them directly and can
    ''' also replace either object.
    ''' </summary>
    Public Class CCheckResult

        ''' <summary>
        ''' Initialised inline, so every CCheckResult owns its own CError and CEdited. Setting a
        ''' flag on one result never affects another.
        ''' </summary>
        Public Errors As New CError
        Public Edited As New CEdited

        ''' <summary>
        ''' Error data
        ''' </summary>
        Public Class CError


            ''' <summary>
            ''' Each field backs the property of the same name and marks one area as having an
            ''' error. IsExistsErrorData reads all thirteen fields directly.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean
            Private myAuthServer As Boolean
            Private myTrack As Boolean
            Private myUser As Boolean
            Private myAbbr As Boolean
            Private myGroup As Boolean
            Private myProgram As Boolean
            Private mySubject As Boolean
            Private myContent As Boolean
            Private myPrefixSuffix As Boolean
            Private myProgramPageName As Boolean
            Private myOperationLevel As Boolean

            ''' <summary>
            ''' Starts with every flag False, so a new instance reports IsExistsErrorData as False
            ''' until a property is set.
            ''' </summary>
            Public Sub New()
                myAuth = False
                myAuthServer = False
                myTrack = False
                myUser = False
                myAbbr = False
                myGroup = False
                myProgram = False
                mySubject = False
                myContent = False
                myPrefixSuffix = False
                myAdmin = False
                myProgramPageName = False
                myOperationLevel = False
            End Sub

            ''' <summary>
            ''' Each property is a plain get/set over its field, with no validation or change
            ''' notification. Setting any single one to True is enough to make IsExistsErrorData
            ''' True.
            ''' </summary>
            Public Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal Value As Boolean)
                    myAuth = Value
                End Set
            End Property

            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal Value As Boolean)
                    myAuthServer = Value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal Value As Boolean)
                    myTrack = Value
                End Set
            End Property

            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal Value As Boolean)
                    myUser = Value
                End Set
            End Property

            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal Value As Boolean)
                    myAbbr = Value
                End Set
            End Property

            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal Value As Boolean)
                    myGroup = Value
                End Set
            End Property

            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal Value As Boolean)
                    myProgram = Value
                End Set
            End Property

            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal Value As Boolean)
                    mySubject = Value
                End Set
            End Property

            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal Value As Boolean)
                    myContent = Value
                End Set
            End Property

            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal Value As Boolean)
                    myPrefixSuffix = Value
                End Set
            End Property

            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get

                Set(ByVal Value As Boolean)
                    myAdmin = Value
                End Set
            End Property

            Public Property ProgramPageName() As Boolean
                Get
                    Return myProgramPageName
                End Get

                Set(ByVal Value As Boolean)
                    myProgramPageName = Value
                End Set
            End Property

            Public Property OperationLevel() As Boolean
                Get
                    Return myOperationLevel
                End Get

                Set(ByVal Value As Boolean)
                    myOperationLevel = Value
                End Set
            End Property

            ''' <summary>
            ''' Error exists
            ''' </summary>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    ' ORs all thirteen fields with short-circuit evaluation, returning at the
                    ' first True. A flag added to this class counts toward the result only if it
                    ' is also added to this condition.
                    If myAuth = True OrElse _
                        myAuthServer = True OrElse _
                        myTrack = True OrElse _
                        myUser = True OrElse _
                        myAbbr = True OrElse _
                        myGroup = True OrElse _
                        myProgram = True OrElse _
                        mySubject = True OrElse _
                        myContent = True OrElse _
                        myPrefixSuffix = True OrElse _
                        myAdmin = True OrElse _
                        myProgramPageName = True OrElse myOperationLevel = True Then

                        Return True
                    End If

                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Edited data
        ''' </summary>
        Public Class CEdited
            ''' <summary>
            ''' Mirrors CError field for field but is a separate type and instance, so an area can
            ''' be marked edited without being marked in error, and the reverse.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean
            Private myAuthServer As Boolean
            Private myTrack As Boolean
            Private myUser As Boolean
            Private myAbbr As Boolean
            Private myGroup As Boolean
            Private myProgram As Boolean
            Private mySubject As Boolean
            Private myContent As Boolean
            Private myPrefixSuffix As Boolean
            Private myProgramPageName As Boolean
            Private myOperationLevel As Boolean

            ''' <summary>
            ''' Starts with every flag False, so a new instance reports IsExistsEditedData as False.
            ''' </summary>
            Public Sub New()
                myAuth = False
                myAuthServer = False
                myTrack = False
                myUser = False
                myAbbr = False
                myGroup = False
                myProgram = False
                mySubject = False
                myContent = False
                myPrefixSuffix = False
                myAdmin = False
                myProgramPageName = False
                myOperationLevel = False
            End Sub

            ''' <summary>
            ''' Plain get/set over the backing field. As with CError, one True flag is enough to
            ''' make IsExistsEditedData True.
            ''' </summary>
            Public Property Auth() As Boolean
                Get
                    Return myAuth
                End Get
                Set(ByVal Value As Boolean)
                    myAuth = Value
                End Set
            End Property

            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal Value As Boolean)
                    myAuthServer = Value
                End Set
            End Property

            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal Value As Boolean)
                    myTrack = Value
                End Set
            End Property

            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal Value As Boolean)
                    myUser = Value
                End Set
            End Property

            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal Value As Boolean)
                    myAbbr = Value
                End Set
            End Property

            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal Value As Boolean)
                    myGroup = Value
                End Set
            End Property

            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal Value As Boolean)
                    myProgram = Value
                End Set
            End Property

            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal Value As Boolean)
                    mySubject = Value
                End Set
            End Property

            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal Value As Boolean)
                    myContent = Value
                End Set
            End Property

            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal Value As Boolean)
                    myPrefixSuffix = Value
                End Set
            End Property

            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get

                Set(ByVal Value As Boolean)
                    myAdmin = Value
                End Set
            End Property

            Public Property ProgramPageName() As Boolean
                Get
                    Return myProgramPageName
                End Get

                Set(ByVal Value As Boolean)
                    myProgramPageName = Value
                End Set
            End Property

            Public Property OperationLevel() As Boolean
                Get
                    Return myOperationLevel
                End Get

                Set(ByVal Value As Boolean)
                    myOperationLevel = Value
                End Set
            End Property

            ''' <summary>
            ''' Edited
            ''' </summary>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    ' Reads the same thirteen fields as CError.IsExistsErrorData and stops at the
                    ' first True. Keep the two lists in step when adding a flag to either class.
                    If myAuth = True OrElse _
                        myAuthServer = True OrElse _
                        myTrack = True OrElse _
                        myUser = True OrElse _
                        myAbbr = True OrElse _
                        myGroup = True OrElse _
                        myProgram = True OrElse _
                        mySubject = True OrElse _
                        myContent = True OrElse _
                        myPrefixSuffix = True OrElse _
                        myAdmin = True OrElse _
                        myProgramPageName = True OrElse myOperationLevel = True Then
                        Return True
                    End If

                    Return False
                End Get
            End Property
        End Class
    End Class

End Namespace
