' Holds one device's authentication-mode settings as text fields so that XmlSerializer can write
' and read them as an AuthMode element. Callers work with Boolean views over that text. Each
' string property is serialized, while every Is property is marked XmlIgnore and converts between
' Boolean and the field's text, so the XML only ever carries text. ListOn, PublicUser and
' CashExpirationDateSetting hold Boolean text, and PublicUserDefaultLogin holds Enable or Disable.
' The other Boolean views write On or Off. Copy and Equals work field by field, and several
' Boolean getters rewrite an empty field to Off when read, which changes what the string property
' and Equals see afterwards.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' UserAuthentication information
    ''' </summary>
    ''' <remarks>
    ''' AuthenticationMode information
    ''' </remarks>
    <XmlType(TypeName:="AuthMode")> _
    Public Class CAuthMode
        Private myAuthType As String
        ''' <summary>
        ''' Like myCountRemoteManagement, myAuthenticationCash and myOverWriteUserInfo, this field
        ''' is rewritten to Off when its Boolean view reads it while it is Nothing or empty, so a
        ''' plain read can change it.
        ''' </summary>
        Private myAuthCardIDAddition As String
        Private myCountRemoteManagement As String
        ''' <summary>
        ''' Holds Boolean text ("True"/"False") because IsListOn reads it with CBool and writes it
        ''' with CStr. Storing On or Off here would make IsListOn, and so Equals, throw
        ''' InvalidCastException.
        ''' </summary>
        Private myListOn As String
        ''' <summary>
        ''' Number of assigned users kept as text, "0" by default. The remark bounds it from 0 to
        ''' 1200, but nothing in this class checks the range or that the text is numeric.
        ''' </summary>
        Private myAssignedAuthUser As String
        ''' <summary>
        ''' Boolean text like myListOn, read by IsPublicUser through CBool.
        ''' </summary>
        Private myPublicUser As String
        Private myAuthenticationCash As String
        Private myOverWriteUserInfo As String
        ''' <summary>
        ''' Holds Enable or Disable rather than On or Off. IsPublicUserDefaultLogin reads any other
        ''' text, including Nothing, as False.
        ''' </summary>
        Private myPublicUserDefaultLogin As String
        Private myEnableHomeAddress As String
        ''' <summary>
        ''' Starts as an empty string, which IsSendAddressLimit reads as False. Unlike the other
        ''' On/Off getters, that getter leaves an empty value empty.
        ''' </summary>
        Private mySendAddressLimit As String
        ''' <summary>
        ''' Starts as the Disable text, and no Boolean view in this class reads or writes it, so its
        ''' value only changes through AuthCasheFunction.
        ''' </summary>
        Private myAuthCasheFunction As String
        ''' <summary>
        ''' This field and myCounterLimit default to Off and have only string properties, so any
        ''' text set on them is stored, copied and compared as given.
        ''' </summary>
        Private myCounterManagement As String
        Private myCounterLimit As String
        Private myExtServerAllocation As String
        ''' <summary>
        ''' Starts as "False" and is written as True.ToString or False.ToString by
        ''' IsCashExpirationDateSetting, whose getter also accepts "1".
        ''' </summary>
        Private myCashExpirationDateSetting As String
        ''' <summary>
        ''' Expiration value kept as text, "1" by default. It is only copied and compared as text
        ''' here.
        ''' </summary>
        Private myCashExpirationDate As String
        Private myClickInfoOverwrite As String
        '*******************************
        ' for new Additional Function
        '*******************************
        Private myEnable As String
        ''' <summary>
        ''' myEnable and myValiChk have no public string property, so XmlSerializer never writes or
        ''' reads them and they live only in memory, set through IsEnable and IsValidChk. Both start
        ''' as Nothing, which both getters read as False.
        ''' </summary>
        Private myValiChk As String
        '
        ' const
        '
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Device As String = "Device"
        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"
        ''' <summary>
        ''' Enable and Disable are the only texts IsPublicUserDefaultLogin writes. The constructor
        ''' also uses Disable as the starting text of myAuthCasheFunction.
        ''' </summary>
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"
        ''' <summary>
        ''' On and Off are what every On/Off Boolean view writes. Only IsEnable compares against On
        ''' ignoring case; the others need the exact text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ' Device Or ExtentionServer
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
        '
        ' constructor
        '
        ''' <summary>
        ''' Default Constructor
        ''' </summary>
        Public Sub New()
            ' XmlSerializer builds the object through this parameterless constructor before
            ' applying what it reads, so these values remain for any element missing from the XML.
            ' AuthType and SendAddressLimit start as empty strings rather than Nothing, so Equals
            ' can call Equals on them without a NullReferenceException.
            myAuthType = ""
            ' Boolean text, so IsListOn reads False here instead of throwing.
            myListOn = "False"
            myAssignedAuthUser = "0"
            myExtServerAllocation = "300"
            myPublicUser = "False"
            myPublicUserDefaultLogin = PUDefaultLogin_Disable
            myAuthenticationCash = COMMON_OFF
            myOverWriteUserInfo = COMMON_OFF
            myEnableHomeAddress = COMMON_OFF
            mySendAddressLimit = ""
            myAuthCardIDAddition = COMMON_OFF
            myCountRemoteManagement = COMMON_OFF
            myAuthCasheFunction = PUDefaultLogin_Disable
            myCounterManagement = COMMON_OFF
            myCounterLimit = COMMON_OFF
            ' CStr(False) yields "False", the same text the IsCashExpirationDateSetting setter
            ' writes for False.
            myCashExpirationDateSetting = CStr(False)
            myCashExpirationDate = "1"
            myClickInfoOverwrite = COMMON_OFF
        End Sub
        '
        ' property
        '
        ''' <summary>
        ''' AuthType
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property AuthType() As String
            Get
                Return (myAuthType)
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' Authentication Card ID Addition
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property AuthCardIDAddition() As String
            Get
                Return (myAuthCardIDAddition)
            End Get
            Set(ByVal value As String)
                myAuthCardIDAddition = value
            End Set
        End Property

        ''' <summary>
        ''' Count Remote Management
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CountRemoteManagement() As String
            Get
                Return (myCountRemoteManagement)
            End Get
            Set(ByVal value As String)
                myCountRemoteManagement = value
            End Set
        End Property

        ''' <summary>
        ''' UserList
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property ListOn() As String
            Get
                Return (myListOn)
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' Number of Assigned Users
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>from 0 to max 1200</remarks>
        Public Property AssignedAuthUser() As String
            Get
                Return (myAssignedAuthUser)
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property

        ''' <summary>
        ''' External Server Allocation
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property ExtServerAllocation() As String
            Get
                Return (myExtServerAllocation)
            End Get
            Set(ByVal value As String)
                myExtServerAllocation = value
            End Set
        End Property


        ''' <summary>
        ''' Public User
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property PublicUser() As String
            Get
                Return (myPublicUser)
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' Public User Default Auth Mode
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property PublicUserDefaultLogin() As String
            Get
                Return (myPublicUserDefaultLogin)
            End Get
            Set(ByVal value As String)
                myPublicUserDefaultLogin = value
            End Set
        End Property



        ''' <summary>
        ''' Authentication Cache Function
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property AuthCasheFunction() As String
            Get
                Return (myAuthCasheFunction)
            End Get
            Set(ByVal value As String)
                myAuthCasheFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Counter Management
        ''' </summary>
        ''' <value>String(Value of the Ctrl) </value>
        ''' <returns>String(Value of the Ctrl) </returns>
        ''' <remarks></remarks>
        Public Property CounterManagement() As String
            Get
                Return (myCounterManagement)
            End Get
            Set(ByVal value As String)
                myCounterManagement = value
            End Set
        End Property

        ''' <summary>
        ''' Counter Limit
        ''' </summary>
        ''' <value>String(Value of the Ctrl) </value>
        ''' <returns>String(Value of the Ctrl) </returns>
        ''' <remarks></remarks>
        Public Property CounterLimit() As String
            Get
                Return (myCounterLimit)
            End Get
            Set(ByVal value As String)
                myCounterLimit = value
            End Set
        End Property

        ''' <summary>
        ''' AuthenticationCash
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property AuthenticationCash() As String
            Get
                Return (myAuthenticationCash)
            End Get
            Set(ByVal value As String)
                myAuthenticationCash = value
            End Set
        End Property

        ''' <summary>
        ''' OverWriteUserInfo
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property OverWriteUserInfo() As String
            Get
                Return (myOverWriteUserInfo)
            End Get
            Set(ByVal value As String)
                myOverWriteUserInfo = value
            End Set
        End Property

        ''' <summary>
        ''' EnableHomeAddress
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property EnableHomeAddress() As String
            Get
                Return (myEnableHomeAddress)
            End Get
            Set(ByVal value As String)
                myEnableHomeAddress = value
            End Set
        End Property

        ''' <summary>
        ''' SendAddressLimit
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property SendAddressLimit() As String
            Get
                Return (mySendAddressLimit)
            End Get
            Set(ByVal value As String)
                mySendAddressLimit = value
            End Set
        End Property

        ''' <summary>
        ''' CashExpirationDateSetting1 (Set:True or 1, Not Set:False or 0)
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CashExpirationDateSetting() As String
            Get
                Return (myCashExpirationDateSetting)
            End Get
            Set(ByVal value As String)
                myCashExpirationDateSetting = value
            End Set
        End Property

        ''' <summary>
        ''' CashExpirationDateSetting2
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CashExpirationDate() As String
            Get
                Return (myCashExpirationDate)
            End Get
            Set(ByVal value As String)
                myCashExpirationDate = value
            End Set
        End Property
        ''' <summary>
        ''' 認証情報上書き保存
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property ClickInfoOverwrite() As String
            Get
                Return (myClickInfoOverwrite)
            End Get
            Set(ByVal value As String)
                myClickInfoOverwrite = value
            End Set
        End Property


        ''' <summary>
        ''' Copy object.
        ''' </summary>
        ''' <returns>Copied object.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthMode
            ' myEnable and myValiChk are copied as their stored text, so IsEnable and IsValidChk
            ' read the same on the copy as on the source.
            Dim objInfo As New CAuthMode

            ' The new instance starts with constructor defaults and each value is then
            ' overwritten. A field added to the class but not assigned here would keep its
            ' constructor default on the copy. Sharing the string references is harmless because
            ' strings are immutable.
            With objInfo
                .AuthType = Me.AuthType
                .AuthCardIDAddition = Me.AuthCardIDAddition
                .CountRemoteManagement = Me.CountRemoteManagement
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .ExtServerAllocation = Me.ExtServerAllocation
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .AuthenticationCash = Me.AuthenticationCash
                .OverWriteUserInfo = Me.OverWriteUserInfo
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
                .AuthCasheFunction = Me.AuthCasheFunction
                .CounterManagement = Me.CounterManagement
                .CounterLimit = Me.CounterLimit
                .CashExpirationDateSetting = Me.CashExpirationDateSetting
                .CashExpirationDate = Me.CashExpirationDate
                .ClickInfoOverwrite = Me.ClickInfoOverwrite
                .myEnable = Me.myEnable
                .myValiChk = Me.myValiChk
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare object to another one.
        ''' </summary>
        ''' <param name="objInfo">Compared instance</param>
        ''' <returns>Result of comparison</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthMode) As Boolean
            ' myEnable and myValiChk are not compared. ListOn and PublicUser
            ' are compared through their Boolean views, so "True" and "true" are equal. Text that
            ' CBool cannot convert throws InvalidCastException. All other fields are compared
            ' exactly, including case, and a Nothing field on this side throws
            ' NullReferenceException.
            With objInfo
                ' Checks run in order and return at the first mismatch, so a CBool failure on
                ' ListOn only surfaces when the three fields before it already match. Passing
                ' Nothing as objInfo throws NullReferenceException here. Because fields are read
                ' directly, an empty AuthCardIDAddition differs from Off until
                ' IsAuthCardIDAddition has been read on that instance.
                If (Me.AuthType.Equals(.AuthType) = False) Then Return False
                If (Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) = False) Then Return False
                If (Me.CountRemoteManagement.Equals(.CountRemoteManagement) = False) Then Return False
                If (Me.IsListOn.Equals(.IsListOn) = False) Then Return False
                If (Me.AssignedAuthUser.Equals(.AssignedAuthUser) = False) Then Return False
                If (Me.ExtServerAllocation.Equals(.ExtServerAllocation) = False) Then Return False
                If (Me.IsPublicUser.Equals(.IsPublicUser) = False) Then Return False
                If (Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) = False) Then Return False
                If (Me.AuthenticationCash.Equals(.AuthenticationCash) = False) Then Return False
                If (Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) = False) Then Return False
                If (Me.EnableHomeAddress.Equals(.EnableHomeAddress) = False) Then Return False
                If (Me.SendAddressLimit.Equals(.SendAddressLimit) = False) Then Return False
                If (Me.AuthCasheFunction.Equals(.AuthCasheFunction) = False) Then Return False
                If (Me.CounterManagement.Equals(.CounterManagement) = False) Then Return False
                If (Me.CounterLimit.Equals(.CounterLimit) = False) Then Return False
                If (Me.CashExpirationDateSetting.Equals(.CashExpirationDateSetting) = False) Then Return False
                If (Me.CashExpirationDate.Equals(.CashExpirationDate) = False) Then Return False
                If (Me.ClickInfoOverwrite.Equals(.ClickInfoOverwrite) = False) Then Return False

            End With
            ' Reached only when all eighteen compared fields match.
            Return True
        End Function


        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case and numeric text such as "1" (True)
                ' or "0" (False). Text such as On or Off throws InvalidCastException.
                Return (CBool(myListOn))
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean stores "True" or "False", so a value set here always converts
                ' back through CBool.
                myListOn = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                ' Reads myPublicUser the same way IsListOn reads myListOn, so it needs Boolean or
                ' numeric text.
                Return (CBool(myPublicUser))
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' The = comparison treats a Nothing field as an empty string, so Nothing reads
                ' False here rather than throwing. Any text other than Enable also reads False.
                If (myPublicUserDefaultLogin = PUDefaultLogin_Enable) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Any text other than On, including Nothing or empty, reads False, and the field
                ' is left as it was.
                If (myEnableHomeAddress = COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myEnableHomeAddress = COMMON_ON
                Else
                    myEnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                If (mySendAddressLimit = COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    ' Writes through the SendAddressLimit property, which stores the same text in
                    ' mySendAddressLimit as a direct assignment would.
                    SendAddressLimit = COMMON_ON
                Else
                    SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' After this rewrite, AuthCardIDAddition returns Off, so Equals against an
                ' instance that still holds an empty value now returns False.
                ' IsCountRemoteManagement, IsAuthenticationCash, IsOverWriteUserInfo and
                ' IsValidChk follow the same normalize-then-compare pattern.
                If String.IsNullOrEmpty(myAuthCardIDAddition) Then
                    myAuthCardIDAddition = COMMON_OFF
                End If
                ' String.Equals compares ordinally, so only the exact text On reads True, while
                ' "ON" or "on" read False.
                If (myAuthCardIDAddition.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myAuthCardIDAddition = COMMON_ON
                Else
                    myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                If String.IsNullOrEmpty(myCountRemoteManagement) Then
                    myCountRemoteManagement = COMMON_OFF
                End If
                If (myCountRemoteManagement.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myCountRemoteManagement = COMMON_ON
                Else
                    myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' For example, an empty AuthenticationCash element deserializes as "". The first
                ' read stores Off and returns False, and AuthenticationCash then returns Off.
                If String.IsNullOrEmpty(myAuthenticationCash) Then
                    myAuthenticationCash = COMMON_OFF
                End If
                If (myAuthenticationCash.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myAuthenticationCash = COMMON_ON
                Else
                    myAuthenticationCash = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                If String.IsNullOrEmpty(myOverWriteUserInfo) Then
                    myOverWriteUserInfo = COMMON_OFF
                End If
                If (myOverWriteUserInfo.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myOverWriteUserInfo = COMMON_ON
                Else
                    myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機能の(有効/無効)を取得する。(有効:True 無効:False)
        ''' </summary>
        ''' <remarks>読み書き可能</remarks> 
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty reads False without writing anything back, unlike IsValidChk,
                ' so myEnable stays Nothing until it is set.
                If (myEnable Is Nothing OrElse myEnable.Length = 0) = True Then
                    Return (False)
                End If
                ' ToUpper on both sides makes the match ignore case, so "on", "On" and "ON" all
                ' read True.
                If (myEnable.ToUpper().Equals(COMMON_ON.ToUpper())) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 値の有効チェックをおこなうかを取得する。(有効:True 無効:False)
        ''' </summary>
        ''' <remarks>読み書き可能</remarks>
        <XmlIgnore()> _
        Public Property IsValidChk() As Boolean
            Get
                ' This getter stores Off when the field is empty and then compares with case, so
                ' "on" reads False here even though IsEnable would read it as True.
                If String.IsNullOrEmpty(myValiChk) Then
                    myValiChk = COMMON_OFF
                End If
                If (myValiChk.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myValiChk = COMMON_ON
                Else
                    myValiChk = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>利用者の仮登録状態レジストリの設定。(有効:True 無効:False)</summary>
        ''' <remarks>読み書き可能</remarks> 
        <XmlIgnore()> _
        Public Property IsCashExpirationDateSetting() As Boolean
            Get
                ' Nothing or empty reads as not set, without throwing and without rewriting the
                ' field.
                If (myCashExpirationDateSetting Is Nothing OrElse myCashExpirationDateSetting.Length = 0) = True Then
                    Return (False)
                End If
                ' Only "True" in any case or "1" reads as set, as the property's own summary
                ' states. Every other text reads as not set.
                If (myCashExpirationDateSetting.ToUpper.Equals(True.ToString.ToUpper)) OrElse myCashExpirationDateSetting.Equals("1") Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' True.ToString gives "True", which the getter's case-insensitive comparison
                    ' reads back as set.
                    myCashExpirationDateSetting = True.ToString
                Else
                    myCashExpirationDateSetting = False.ToString
                End If
            End Set
        End Property
    End Class

End Namespace
