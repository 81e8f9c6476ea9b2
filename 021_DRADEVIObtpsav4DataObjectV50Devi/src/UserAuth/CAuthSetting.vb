' Holds one device's user-authentication settings as an XML-serializable object graph: nested
' setting objects for authentication mode, tracking mode, user, print and search settings, a
' box-operation string, and two edit-state flags, one for device data and one for server data.
' Copy builds a deep copy by calling each nested object's Copy. Equals compares the same members
' but leaves both edit flags out. The XML-ignored properties read AuthMode.AuthType,
' AuthMode.MiddleServerUse and TrackMode.TrackType and turn those strings into enum values; of
' these, only TrackWithAuthentication has a setter, and it writes back into TrackType. The IsSame
' functions compare two instances, and the IsError and IsEdited family classify the edit flags.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' XmlSerializer writes this class under the type name AuthSetting and uses each public
    ''' read/write property name as its element name. It needs the public parameterless constructor
    ''' below. The XmlIgnore properties are computed from AuthMode and TrackMode, so they are left
    ''' out of the XML.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthSetting")> _
    Public Class CAuthSetting
        ''' <summary>
        ''' eÌfuC^ó.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' R}h¤ÊÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommonMode As CCommonMode = New CCommonMode()

        ''' <summary>
        ''' FØg[hÌÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthMode As CAuthMode = New CAuthMode()

        ''' <summary>
        ''' gbLO[h.
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackMode As CTrackMode = New CTrackMode()

        ''' <summary>
        ''' FØg[hÌÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myPublicUserSetting As CAuthUserSetting = New CAuthUserSetting()

        ''' <summary>
        ''' FØg[hÌÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserAndTrack As CUserAndTrack = New CUserAndTrack()

        ''' <summary>
        ''' FØg[hÌÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthAndPrintSetting As CAuthAndPrintSetting = New CAuthAndPrintSetting()

        ''' <summary>
        ''' {bNXÌ \ÝèÌÌ.
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxOperation As String = BoxOperation_Public

        ''' <summary>
        ''' {bNXÌ \ÝèJÝèÌÌÌÝè.
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintEasyAuthentication As CPrintEasyAuthentication = New CPrintEasyAuthentication()

        ''' <summary>
        ''' Ìîñ¤ÊÝèÌÌÌÝè
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDataSearch As CAuthDataSearch = New CAuthDataSearch()

        ''' <summary>
        ''' eÌfuC^ódaDI.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' \ÝèÉÐ\éf[^ÌÆðµÄ\·ÚÆ¯äÆé^æ¾Ì^CveB \ÝèÉÐ\ éf[^ÌÆðµÄ\·®»ÌiòæìÆ¯äÆé vpeB̪®ÌîÆÈévpeB Yêvf[^ÌCfbNXix ÌO \ÝèR}hÉéÝèÌvf[^öd±Ìóe¿ whtimeouti ̪ÍÌKvÈÉÉ óRÊÌÆ¯¡Äð î·éÛÉgÏÌv¬«è
        ''' </summary>
        ''' <remarks></remarks>
        Public Const BoxOperation_Public As String = "Public"

        ''' <summary>
        ''' ÜÀÌ íèéÇÞè\áI«æéÌ¿bZÍö»èÌ¤ä
        ''' </summary>
        ''' <remarks></remarks>
        Public Const BoxOperation_Delete As String = "Delete"

        ''' <summary>
        ''' eÌfuC^ógetiÜ½ÍsetjàÜð¾éR}hª­èæÜèvOðXV.
        ''' </summary>
        ''' <value>fuC^ó</value>
        ''' <returns>fuC^ó</returns>
        ''' <remarks>øÍóðá¦½èÉ¿ããÍçæCÌÉã^ØÅ·é°ÌæÉBÌð¾ÝÈéûúg.</remarks>  
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' R}h¤ÊÝèæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>R}h¤ÊÝè</value>
        ''' <returns>R}h¤ÊÝè</returns>
        ''' <remarks>Ýèe ÔO lück»êçÆ¯ØÅÌç¨ÌvZÌðÆÆðÄÐÂ.</remarks>  
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal value As CCommonMode)
                myCommonMode = value
            End Set
        End Property

        ''' <summary>
        ''' FØg[hæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>FØg[h</value>
        ''' <returns>FØg[h</returns>
        ''' <remarks></remarks>  
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal value As CAuthMode)
                myAuthMode = value
            End Set
        End Property

        ''' <summary>
        ''' gbLO[hæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>gbLO[h</value>
        ''' <returns>gbLO[h</returns>
        ''' <remarks></remarks>  
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal value As CTrackMode)
                myTrackMode = value
            End Set
        End Property

        ''' <summary>
        ''' FØg[hæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>FØg[h</value>
        ''' <returns>FØg[h</returns>
        ''' <remarks></remarks>  
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                myPublicUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' FØg[hÌÝèæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>FØg[h</value>
        ''' <returns>FØg[h</returns>
        ''' <remarks></remarks>  
        Public Property UserAndTrack() As CUserAndTrack
            Get
                Return myUserAndTrack
            End Get
            Set(ByVal value As CUserAndTrack)
                myUserAndTrack = value
            End Set
        End Property

        ''' <summary>
        ''' FØg[hÌÝèæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>FØg[h</value>
        ''' <returns>FØg[h</returns>
        ''' <remarks></remarks>  
        Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
            Get
                Return myAuthAndPrintSetting
            End Get
            Set(ByVal value As CAuthAndPrintSetting)
                myAuthAndPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' {bNXÌÝèæ¾Ü»é±Æ.
        ''' </summary>
        ''' <value>{bNXÌÝè</value>
        ''' <returns>{bNXÌÝè</returns>
        ''' <remarks></remarks>  
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property

        ''' <summary>
        ''' eÌfuC^ógetiÜ½ÍsetjàÜð¾éR}hª­èæÜèvOðXV.
        ''' </summary>
        ''' <value>fuC^ó</value>
        ''' <returns>fuC^ó</returns>
        ''' <remarks>øÍóðá¦½èÉ¿ããÍçæCÌÉã^ØÅ·é°ÌæÉBÌð¾ÝÈéûúg.</remarks>  
        Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
            Get
                Return myPrintEasyAuthentication
            End Get
            Set(ByVal value As CPrintEasyAuthentication)
                myPrintEasyAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' FØfÎÛ
        ''' </summary>
        ''' <value>FØfÎÛÝè</value>
        ''' <returns>FØfÎÛÝè</returns>
        ''' <remarks></remarks>  
        Public Property AuthDataSearch() As CAuthDataSearch
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal value As CAuthDataSearch)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' eÌfuC^ódaDI
        ''' </summary>
        ''' <value>daD</value>
        ''' <returns>daD</returns>
        ''' <remarks></remarks>   
        Public Property ServerEditFlag() As EEditFlag
            Get
                Return myServerEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myServerEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' R_o[^ÌÉg¤A[gpÌ[JItO[v¶Óð]·.
        ''' </summary>
        ''' <remarks></remarks>  
        Public Sub New()

        End Sub

        ''' <summary>
        ''' {Á÷Ì·×Ä½óRs[µÄÔ·.
        ''' </summary>
        ''' <returns>Rs[µÌCX^X</returns>
        ''' <remarks></remarks>   
        Public Function Copy() As CAuthSetting

            ' The new instance's initializer-made nested objects are replaced right away by copies
            ' of this instance's objects.
            Dim myCopyData As New CAuthSetting()

            With myCopyData
                ' Enum and String members are assigned directly. Strings are immutable, so sharing
                ' them does not link the copy to this instance.
                .EditFlag = Me.EditFlag

                ' Each nested object is replaced by the result of its own Copy, so later edits to
                ' the copy's settings do not reach this instance, as far as those Copy methods go
                ' deep.
                .CommonMode = Me.CommonMode.Copy()
                .AuthMode = Me.AuthMode.Copy()
                .TrackMode = Me.TrackMode.Copy()
                .PublicUserSetting = Me.PublicUserSetting.Copy()
                .UserAndTrack = Me.UserAndTrack.Copy()
                .AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy()
                .BoxOperation = Me.BoxOperation
                .PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy()
                .AuthDataSearch = Me.AuthDataSearch.Copy()
                .ServerEditFlag = Me.ServerEditFlag
            End With

            Return (myCopyData)

        End Function


        ''' <summary>
        ''' {Á÷Ì·×Ä½óêçµßî»è.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks> </remarks>   
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Because this is declared Overloads with a CAuthSetting parameter, it sits beside
            ' Object.Equals; a call whose argument is typed Object still binds to the base method.
            Dim myItem As CAuthSetting

            myItem = objInfo

            ' Compares nine setting members in a fixed order and returns False at the first
            ' difference. EditFlag and ServerEditFlag are not compared, so two instances that
            ' differ only in edit state count as equal.
            With myItem
                If Me.CommonMode.Equals(.CommonMode) = False Then
                    Return False
                End If
                If Me.AuthMode.Equals(.AuthMode) = False Then
                    Return False
                End If
                If Me.TrackMode.Equals(.TrackMode) = False Then
                    Return False
                End If
                If Me.PublicUserSetting.Equals(.PublicUserSetting) = False Then
                    Return False
                End If
                If Me.UserAndTrack.Equals(.UserAndTrack) = False Then
                    Return False
                End If
                If Me.AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so "Delete" and "delete" differ
                ' here.
                If Me.BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If
                If Me.PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then
                    Return False
                End If
                If Me.AuthDataSearch.Equals(.AuthDataSearch) = False Then
                    Return False
                End If
            End With

            Return (True)

        End Function

        ''' <summary>
        ''' Fwè¾LoA^gbLO[hÌÝè Others/AuthMode, TrackMode
        ''' </summary>
        ''' <returns>FØ¨Lðßé</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            'Value : True / False         
            Get
                ' Returns Boolean.FalseString or Boolean.TrueString rather than a Boolean. The
                ' result is "False" whenever AuthType is "None", "True" when TrackType is
                ' OnWithUserAuthentication or UserSelect, and "False" for any other TrackType.
                ' Example: AuthType "Device" with TrackType "UserSelect" gives "True"; with
                ' "AccountPassword" it gives "False".
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                End If
                'HGÌfUserSelectÆ­µ¢ÌàJ.(å¨t®ªÆÆ´¤ç¿Ì®µ»É)
                If Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                    Me.TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                End If
                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                ' Writes nothing when AuthType is "None" or when TrackType is "None" or
                ' "Password". In those cases TrackType stays as it is, whatever value is passed.
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return
                End If
                If Me.TrackMode.TrackType.Equals("None") Then
                    Return
                End If
                If Me.TrackMode.TrackType.Equals("Password") Then
                    'U[hªgbLO[h·é¡¬®µ»½ê pXÍ
                    Return
                End If
                ' Convert.ToBoolean accepts "True" and "False" in any letter case and treats
                ' Nothing as False; other text throws FormatException. True stores
                ' OnWithUserAuthentication and False stores AccountPassword. Example: setting
                ' "False" on a Device/UserSelect setting changes TrackType to AccountPassword, and
                ' the getter then returns "False".
                If Convert.ToBoolean(value) = True Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fwè¾LoA^gbLO[hÌÝè Others/AuthMode, TrackMode
        ''' </summary>
        ''' <value>bool</value>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>  
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool is enough here because the getter only ever returns Boolean.TrueString or
                ' Boolean.FalseString.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property


        ''' <summary>
        ''' FØ[hîñæ¾.
        ''' </summary>
        ''' <value>FØ[hîñ</value>
        ''' <returns>FØ[hîñ</returns>
        ''' <remarks></remarks>  
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' MiddleServerUse "On" wins over every AuthType and TrackType pair. The tables
                ' below are reached only when it holds any other value.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthMode.MiddleServer
                End If
                ' Matches AuthType first and then TrackType, using exact, case-sensitive strings;
                ' any pair not listed yields ErrorMode. Example: AuthType "Server" with TrackType
                ' "OnWithUserAuthentication" gives ServerTrackWith (6), while "Server" with
                ' "Password" gives ErrorMode (13).
                Select Case Me.AuthMode.AuthType
                    'None = 0,Device = 1 ,Server = 2,DeviceTrack = 3,DeviceTrackWith = 4,ServerTrack = 5,ServerTrackWith = 6,
                    'TrackAccount = 7, TrackPasswordOnly = 8,MiddleServer = 9, 
                    'DeviceServer = 10, DeviceServerTrack = 11, DeviceServerTrackWith = 12, ErrorMode = 13
                    Case "None"
                        ' Without user authentication, OnWithUserAuthentication has no entry and
                        ' falls through to ErrorMode.
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword", _
                                 "UserSelect"      'HG.åüÊ¾.ÌªêcImáIÉUserSelectªÔéÙð±¤.
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            ' Select Case takes the first Case that matches, so TrackType
                            ' UserSelect under Device returns DeviceTrack here.
                            Case "AccountPassword", _
                                 "UserSelect"      'HG.åüÊ¾.ÌªêcImáIÉUserSelectªÔéÙð±¤.
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith
                            Case "UserSelect"      'HG.åüÊ¾.ÌªêcImáIÉUserSelectªÔéÙð±¤.
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword", _
                                 "UserSelect"      'HG.åüÊ¾.ÌªêcImáIÉUserSelectªÔéÙð±¤.
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    Case "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", _
                                 "UserSelect"      'HG.åüÊ¾.ÌªêcImáIÉUserSelectªÔéÙð±¤.
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith

                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
                    ' AuthType "MiddleServer" returns MiddleServer whatever the TrackType is.
                    Case "MiddleServer"
                        Return EAuthMode.MiddleServer

                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' FØ[hîñæ¾.
        ''' </summary>
        ''' <value>FØ[hîñ</value>
        ''' <returns>FØ[hîñ</returns>
        ''' <remarks></remarks>  
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' Maps from SimpleAuthenticateMode rather than reading TrackMode itself.
                ' UserAuthAndTrack and TrackAccount give Account, TrackPasswordOnly gives
                ' Password, and None, UserAuth and ErrorMode give None. MiddleServer has no Case,
                ' so the getter ends without a Return and yields the enum default, None (0).
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select

            End Get
        End Property

        ''' <summary>
        ''' FØ[hîñæ¾.
        ''' </summary>
        ''' <value>FØ[hîñ</value>
        ''' <returns>FØ[hîñ</returns>
        ''' <remarks></remarks>   
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' The same override as in AuthenticateMode: MiddleServerUse "On" decides the
                ' result before AuthType is looked at.
                If Me.AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If

                ' The device, server and device-and-server rows collapse into UserAuth (TrackType
                ' "None") or UserAuthAndTrack (AccountPassword, OnWithUserAuthentication or
                ' UserSelect). Unlike AuthenticateMode, AuthType "None" with TrackType
                ' "UserSelect" gives ErrorMode here, because that row maps only AccountPassword to
                ' TrackAccount.
                Select Case Me.AuthMode.AuthType
                    Case "None"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "DeviceAndServer"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' FØ[hîñæ¾.
        ''' </summary>
        ''' <param name="target">ÎÛÝè</param>
        ''' <returns></returns>
        ''' <remarks></remarks>   
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean


            ' First test: identical AuthType, TrackType and MiddleServerUse strings always mean
            ' the same mode.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) Then
                If Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                    If Me.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                        Return True
                    End If
                End If
            End If

            ' Second test: when both sides use any AuthType other than None or MiddleServer, with
            ' MiddleServerUse not "On", it treats AccountPassword and OnWithUserAuthentication as
            ' interchangeable. AuthType itself is not compared here. Example:
            ' Device/AccountPassword against Server/OnWithUserAuthentication returns True, but
            ' Device/AccountPassword against Device/UserSelect returns False.
            If Me.AuthMode.AuthType.Equals("None") = False And _
              Me.AuthMode.AuthType.Equals("MiddleServer") = False And _
              Me.AuthMode.MiddleServerUse.Equals("On") = False Then
                If Me.TrackMode.TrackType.Equals("AccountPassword") = True OrElse _
                    Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If target.AuthMode.AuthType.Equals("None") = False And _
                      target.AuthMode.AuthType.Equals("MiddleServer") = False And _
                      target.AuthMode.MiddleServerUse.Equals("On") = False Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse _
                            target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then

                            Return True
                        End If
                    End If
                End If
            End If

            Return (False)
        End Function

        ''' <summary>
        ''' îñæ¾.
        ''' </summary>
        ''' <returns>FØ[hîñ</returns>
        ''' <remarks></remarks>   
        Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean

            ' Compares six server-related members of AuthMode, three of them inside ServerSetting,
            ' and returns False at the first difference. The authentication type and tracking
            ' strings are not checked here; IsSameAuthMode compares those.
            If Not target.AuthMode.ServerSetting.FunctionLimit.Equals(Me.AuthMode.ServerSetting.FunctionLimit) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(Me.AuthMode.ServerSetting.ServerReconnectSetting) Then
                Return False
            End If
            If Not target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(Me.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                Return False
            End If
            If Not target.AuthMode.OverWriteUserInfo.Equals(Me.AuthMode.OverWriteUserInfo) Then
                Return False
            End If
            If Not target.AuthMode.AuthenticationCash.Equals(Me.AuthMode.AuthenticationCash) Then
                Return False
            End If
            If Not target.AuthMode.EnableHomeAddress.Equals(Me.AuthMode.EnableHomeAddress) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' FØ[hîñæ¾.
        ''' </summary>
        ''' <param name="target">ÎÛÝè</param>
        ''' <returns></returns>
        ''' <remarks></remarks>   
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' Coarser than IsSameAuthMode because it compares only the simplified modes.
            ' Device/None and Server/None both give UserAuth and count as the same, and two
            ' settings that both give ErrorMode also compare as equal.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' G[ó¸éð·éøè.
        ''' </summary>
        ''' <returns><c>True</c>: G[ófèÂFñÝè.</returns>
        Public Function IsError() As Boolean

            ' OnError and OnErrorDuplicate both count as errors; every other flag, including
            ' Modified, does not.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' ÏXs¸Ýñðßé.
        ''' </summary>
        ''' <returns><c>True</c>: ÏX³ê½Ì.</returns>
        Public Function IsEdited() As Boolean

            ' Only Modified counts, so a setting whose flag is in an error state reports False
            ' here.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' vf[^ó¸.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Ávf[^ ¾»©LÀv©.</remarks>   
        Public Function IsServerError() As Boolean

            ' The same test as IsError, applied to the server-side flag.
            Select Case Me.myServerEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Ávf[^ÏX.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>   
        Public Function IsServerEdited() As Boolean

            ' The same test as IsEdited, applied to the server-side flag.
            Select Case Me.myServerEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' \ÝèÉÐ\éf[^ÌÆðµÄ\·ÚÆ¯äÆé^æ¾Ì^CveB \ÝèÉÐ\ éf[^ÌÆðµÄ\·®»ÌiòæìÆ¯äÆé vpeB̪®ÌîÆÈévpeB
        ''' Yêvf[^ÌCfbNXix ÌO \ÝèR}hÉéÝèÌvf[^öd±Ìóe¿ whtimeouti ̪ÍÌKvÈÉÉ óRÊÌÆ¯¡Äð î·éÛÉgÏÌv¬«è
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthMode As Integer
            ''' <summary>
            ''' The explicit values fix each member's integer. ErrorMode (13) is what
            ''' AuthenticateMode returns for any AuthType and TrackType pair it does not list.
            ''' </summary>
            None = 0
            Device = 1
            Server = 2
            DeviceTrack = 3
            DeviceTrackWith = 4
            ServerTrack = 5
            ServerTrackWith = 6
            TrackAccount = 7
            TrackPasswordOnly = 8
            MiddleServer = 9
            DeviceServer = 10
            DeviceServerTrack = 11
            DeviceServerTrackWith = 12
            ErrorMode = 13
        End Enum

        ''' <summary>
        ''' \ÝèÉÐ\éf[^ÌÆðµÄ\·ÚÆ¯äÆé^æ¾Ì^CveB \ÝèÉÐ\ éf[^ÌÆðµÄ\·®»ÌiòæìÆ¯äÆé vpeB̪®ÌîÆÈévpeB
        ''' Yêvf[^ÌCfbNXix ÌO \ÝèR}hÉéÝèÌvf[^öd±Ìóe¿ whtimeouti ̪ÍÌKvÈÉÉ óRÊÌÆ¯¡Äð î·éÛÉgÏÌv¬«è
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthModeSimple As Integer
            ''' <summary>
            ''' Returned by SimpleAuthenticateMode. UserAuth and UserAuthAndTrack stand for the
            ''' device, server and device-and-server rows, which EAuthMode keeps apart.
            ''' </summary>
            None = 0
            UserAuth = 1
            UserAuthAndTrack = 2

            TrackAccount = 3
            TrackPasswordOnly = 4
            MiddleServer = 5
            ErrorMode = 6
        End Enum

        ''' <summary>
        ''' \ÝèÉÐ\éf[^ÌÆðµÄ\·ÚÆ¯äÆé^æ¾Ì^CveB \ÝèÉÐ\ éf[^ÌÆðµÄ\·®»ÌiòæìÆ¯äÆé vpeB̪®ÌîÆÈévpeB
        ''' Yêvf[^ÌCfbNXix ÌO \ÝèR}hÉéÝèÌvf[^öd±Ìóe¿ whtimeouti ̪ÍÌKvÈÉÉ óRÊÌÆ¯¡Äð î·éÛÉgÏÌv¬«è
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETrackModeSimple As Integer
            ''' <summary>
            ''' The members take the implicit values 0, 1 and 2. None is also what SimpleTrackMode
            ''' yields when none of its Cases match.
            ''' </summary>
            None
            Account
            Password
        End Enum


    End Class

End Namespace
