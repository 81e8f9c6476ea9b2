' Holds one user's authentication settings as an XML-serializable object. Scalar values are kept
' as strings. The function, print, send, box, licence and custom-pattern limits are nested setting
' objects, written under the element names the attributes give. Copy builds a duplicate by copying
' the strings and asking each nested object for its own Copy, and Equals walks the same members in
' the same order, stopping at the first mismatch. SetDefault rewrites the scalars with the
' literals their initializers use and resets or replaces the nested objects. The Is-prefixed
' Boolean properties carry XmlIgnore, so they never reach the XML and only translate the stored
' On/Off text, while GetFunctionLimitTriStatus sums up FunctionLimit as fully enabled, fully
' disabled or mixed.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
#Region "User Authentication App Start"
    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' User Authentication User Settings
    ''' Class Name: CAuthUserSetting
    ''' </summary>
    ''' <remarks>
    ''' Job: Class of Authenticated Setting information.<br/>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------
    <XmlType("AuthUserSetting")>
    Public Class CAuthUserSetting
        ''' <summary>AuthNo</summary>
        Private myAuthNo As String = ""

        ''' <summary>UserType</summary>
        Private myUserType As String = "User"

        ''' <summary>Address</summary>
        Private myAddress As String = ""

        ''' <summary>Username</summary>
        Private myUserName As String = ""

        ''' <summary>Overwritepassword</summary>
        Private myOverWritePassword As String = "True"

        ''' <summary>Password</summary>
        Private myPassword As String = ""

        ''' <summary>TargetTrackType</summary>
        Private myTargetTrackType As String = "TrackName"

        ''' <summary>TrackID</summary>
        Private myTrackID As String = ""

        ''' <summary>TrackName</summary>
        Private myTrackName As String = ""

        ''' <summary>FunctionLimit</summary>
        Private myFunctionLimit As CFunctionLimit = New CFunctionLimit

        ''' <summary>TotalPrint</summary>
        Private myTotalPrint As New CTotalPrint

        ''' <summary>BWPrint</summary>
        Private myBwPrint As New CBwPrint

        ''' <summary>ColorPrint</summary>
        Private myColorPrint As New CColorPrint

        ''' <summary>ColorSend</summary>
        Private myColorSend As New CUserColorSend

        ''' <summary>CardAuthData</summary>
        Private myCardAuthData As String = "NoExist"

        ''' <summary>BiometricAuthData</summary>
        Private myBiometricAuthData As String = "NoExist"

        ''' <summary>BiometricAuthData2</summary>
        Private myBiometricAuthData2 As String = "NoExist"

        ''' <summary>NumberOfBox</summary>
        Private myNumberOfBox As String = "0"

        '''<summary>BoxNumberLimit</summary>
        Private myBoxNumberLimit As CUserBoxLimit = New CUserBoxLimit

        '''<summary>ReferLicence</summary>
        Private myReferLicence As CUserReferLicence = New CUserReferLicence

        '''<summary>ServerName</summary>
        Private myServerName As String = ""

        '''<summary>SynchronizedTrack</summary>
        Private mySynchronizedTrack As String = CAuthUserSetting.FUNC_OFF

        '''<summary>IconID</summary>
        Private myIconID As String = "1"

        '''<summary>AccountStop</summary>
        Private myAccountStop As String = FUNC_OFF

        ''' <summary>
        ''' Const values are fixed at compile time, so the initializers above that read FUNC_OFF
        ''' already get "Off" although they are declared earlier in the class.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        ''' <summary>
        ''' FUNC_ON and FUNC_OFF are the texts the Boolean setters store in AccountStop and
        ''' SynchronizedTrack. The getters match FUNC_ON without regard to case, and
        ''' GetFunctionLimitTriStatus compares EnableAddressManualInput against both.
        ''' </summary>
        Public Const FUNC_ON As String = "On"
        Public Const FUNC_OFF As String = "Off"

        '''<summary>BoxOperation</summary>
        Private myBoxOperation As String = "Public"

        '''<summary>CopyCustomPattern</summary>
        Private myCopyCustomPattern As CAuthCustomPattern = New CAuthCustomPattern

        '''<summary>ScanCustomPattern</summary>
        Private myScanCustomPattern As CAuthCustomPattern = New CAuthCustomPattern

        ''' <summary>AuthNo</summary>
        Public Property AuthNo() As String
            Get
                ' XmlSerializer builds an instance through the parameterless constructor before
                ' filling it, so an element missing from the XML leaves the field at its
                ' initializer value: the empty string for AuthNo, "User" for UserType.
                Return Me.myAuthNo
            End Get
            Set(ByVal value As String)
                ' The setters store whatever they are given, Nothing included. Equals calls
                ' .Equals on this instance's value, so a Nothing string here throws
                ' NullReferenceException there, while Nothing on the compared object only yields
                ' False.
                Me.myAuthNo = value
            End Set
        End Property

        ''' <summary>UserType</summary>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal value As String)
                Me.myUserType = value
            End Set
        End Property

        ''' <summary>Address</summary>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal value As String)
                Me.myAddress = value
            End Set
        End Property

        ''' <summary>UserName</summary>
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property

        ''' <summary>OverWritePassword</summary>
        Public Property OverWritePassword() As String
            Get
                ' Kept as text starting at "True"; no Boolean wrapper reads it in this class, and
                ' Equals compares it case-sensitively, so "true" and "True" differ.
                Return Me.myOverWritePassword
            End Get
            Set(ByVal value As String)
                Me.myOverWritePassword = value
            End Set
        End Property

        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                ' Copy passes the password text into the duplicate and Equals compares it
                ' case-sensitively, exactly like the other strings.
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        ''' <summary>TargetTrackType</summary>
        Public Property TargetTrackType() As String
            Get
                Return Me.myTargetTrackType
            End Get
            Set(ByVal value As String)
                Me.myTargetTrackType = value
            End Set
        End Property

        ''' <summary>TrackID</summary>
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property

        ''' <summary>TrackName</summary>
        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal value As String)
                Me.myTrackName = value
            End Set
        End Property


        ''' <summary>FunctionLimit</summary>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return Me.myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                ' The object is not checked for Nothing. Copy, Equals, SetDefault and
                ' GetFunctionLimitTriStatus all dereference it, so assigning Nothing makes each of
                ' them throw NullReferenceException; the same holds for the other nested-setting
                ' setters.
                Me.myFunctionLimit = value
            End Set
        End Property


        ''' <summary>TotalPrint</summary>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return Me.myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                Me.myTotalPrint = value
            End Set
        End Property

        ''' <summary>BwPrint</summary>
        Public Property BwPrint() As CBwPrint
            Get
                Return Me.myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                Me.myBwPrint = value
            End Set
        End Property

        ''' <summary>ColorPrint</summary>
        Public Property ColorPrint() As CColorPrint
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                Me.myColorPrint = value
            End Set
        End Property

        ''' <summary>ColorSend</summary>
        Public Property ColorSend() As CUserColorSend
            Get
                Return Me.myColorSend
            End Get
            Set(ByVal value As CUserColorSend)
                Me.myColorSend = value
            End Set
        End Property

        ''' <summary>CardAuthData</summary>
        Public Property CardAuthData() As String
            Get
                Return Me.myCardAuthData
            End Get
            Set(ByVal value As String)
                Me.myCardAuthData = value
            End Set
        End Property

        ''' <summary>BiometricAuthData</summary>
        Public Property BiometricAuthData() As String
            Get
                Return Me.myBiometricAuthData
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthData = value
            End Set
        End Property

        ''' <summary>BiometricAuthData2</summary>
        Public Property BiometricAuthData2() As String
            Get
                Return myBiometricAuthData2
            End Get
            Set(ByVal value As String)
                myBiometricAuthData2 = value
            End Set
        End Property


        ''' <summary>NumberOfBox</summary>
        Public Property NumberOfBox() As String
            Get
                ' Text starting at "0"; nothing in this class parses it, and Equals compares the
                ' raw text, so "5" and "05" count as different.
                Return myNumberOfBox
            End Get
            Set(ByVal value As String)
                myNumberOfBox = value
            End Set
        End Property

        ''' <summary>BoxNumberLimit</summary>
        Public Property BoxNumberLimit() As CUserBoxLimit
            Get
                Return myBoxNumberLimit
            End Get
            Set(ByVal value As CUserBoxLimit)
                myBoxNumberLimit = value
            End Set
        End Property

        ''' <summary>ReferLicence</summary>
        <XmlElement(ElementName:="ReferLicence")> _
        Public Property ReferLicence() As CUserReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CUserReferLicence)
                myReferLicence = value
            End Set
        End Property

        ''' <summary>ServerName</summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>SynchronizedTrack</summary>
        Public Property SynchronizedTrack() As String
            Get
                Return mySynchronizedTrack
            End Get
            Set(ByVal value As String)
                mySynchronizedTrack = value
            End Set
        End Property

        ''' <summary>IconID</summary>
        Public Property IconID() As String
            Get
                ' Text starting at "1"; SetDefault restores the same value.
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property

        ''' <summary>AccountStop</summary>
        Public Property AccountStop() As String
            Get
                Return myAccountStop
            End Get
            Set(ByVal value As String)
                myAccountStop = value
            End Set
        End Property

        ''' <summary>BoxOperation</summary>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property

        ''' <summary>CopyCustomPattern</summary>
        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CAuthCustomPattern
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CAuthCustomPattern)
                myCopyCustomPattern = value
            End Set
        End Property

        ''' <summary>ScanCustomPattern</summary>
        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CAuthCustomPattern
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CAuthCustomPattern)
                myScanCustomPattern = value
            End Set
        End Property


        ''' <summary>
        ''' Make a copy
        ''' </summary>
        ''' <returns>Copied Object</returns>
        Public Function Copy() As CAuthUserSetting
            ' The new instance starts with all initializer defaults, and every member is
            ' overwritten below, so none of those defaults survives into the result.
            Dim dst As New CAuthUserSetting

            With dst
                ' Strings are immutable, so handing over the same reference still gives the
                ' duplicate an independent value.
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName
                ' Nested settings are taken from their own Copy instead of being assigned
                ' directly; a Nothing member throws NullReferenceException at this call, before
                ' the duplicate is returned.
                .FunctionLimit = Me.FunctionLimit.Copy

                ' The four print and send limits follow the order in which Equals later checks
                ' them.
                .TotalPrint = Me.TotalPrint.Copy
                .BwPrint = Me.BwPrint.Copy
                .ColorPrint = Me.ColorPrint.Copy
                .ColorSend = Me.ColorSend.Copy

                ' Card and biometric data stay text, and the "NoExist" starting value is copied
                ' like any other.
                .CardAuthData = Me.CardAuthData
                .BiometricAuthData = Me.BiometricAuthData
                .BiometricAuthData2 = Me.BiometricAuthData2

                .NumberOfBox = Me.NumberOfBox
                .BoxNumberLimit = Me.BoxNumberLimit.Copy

                .ReferLicence = Me.ReferLicence.Copy

                .ServerName = Me.ServerName
                .SynchronizedTrack = Me.SynchronizedTrack
                .IconID = Me.IconID

                .AccountStop = Me.AccountStop

                .BoxOperation = Me.BoxOperation
                ' Copy and scan patterns are duplicated by two separate Copy calls, one for each
                ' member.
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
            End With
            ' Only the duplicate goes back to the caller; later changes to this instance's strings
            ' do not reach it.
            Return dst
        End Function

        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">Object for compare</param>
        ''' <returns>True:Consistency False:Inconsistency.</returns>
        Public Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
            ' Members are compared in declaration order and False returns at the first difference,
            ' so later members are not read once one differs. Passing Nothing as objInfo throws
            ' NullReferenceException at the first member access.
            With objInfo
                ' String.Equals here is ordinal and case-sensitive: "User" and "user" differ.
                If Me.AuthNo.Equals(.AuthNo) = False Then
                    Return False
                End If
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.OverWritePassword.Equals(.OverWritePassword) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.TargetTrackType.Equals(.TargetTrackType) = False Then
                    Return False
                End If
                If Me.TrackID.Equals(.TrackID) = False Then
                    Return False
                End If
                If Me.TrackName.Equals(.TrackName) = False Then
                    Return False
                End If
                ' Nested members are compared through their own Equals, so what counts as equal
                ' for FunctionLimit and the limits below is decided in those classes.
                If Me.FunctionLimit.Equals(.FunctionLimit) = False Then
                    Return False
                End If

                If Me.TotalPrint.Equals(.TotalPrint) = False Then
                    Return False
                End If
                If Me.BwPrint.Equals(.BwPrint) = False Then
                    Return False
                End If
                If Me.ColorPrint.Equals(.ColorPrint) = False Then
                    Return False
                End If
                If Me.ColorSend.Equals(.ColorSend) = False Then
                    Return False
                End If

                ' Card and biometric data are compared as raw text, so two "NoExist" values match.
                If Me.CardAuthData.Equals(.CardAuthData) = False Then
                    Return False
                End If
                If Me.BiometricAuthData.Equals(.BiometricAuthData) = False Then
                    Return False
                End If
                If Me.BiometricAuthData2.Equals(.BiometricAuthData2) = False Then
                    Return False
                End If
                If Me.NumberOfBox.Equals(.NumberOfBox) = False Then
                    Return False
                End If
                If Me.BoxNumberLimit.Equals(.BoxNumberLimit) = False Then
                    Return False
                End If

                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If

                If Me.ServerName.Equals(.ServerName) = False Then
                    Return False
                End If
                ' Compared as stored, not through IsSynchronizedTrack: "on" and "On" both read
                ' True there but fail this test.
                If Me.SynchronizedTrack.Equals(.SynchronizedTrack) = False Then
                    Return False
                End If
                If Me.IconID.Equals(.IconID) = False Then
                    Return False
                End If

                ' An empty AccountStop here and "Off" on objInfo differ, unless IsAccountStop was
                ' read first, since that getter rewrites empty text to "Off" in the field.
                If Me.AccountStop.Equals(.AccountStop) = False Then
                    Return False
                End If
                If Me.BoxOperation.Equals(.BoxOperation) = False Then
                    Return False
                End If

                ' The custom patterns are checked last, through CAuthCustomPattern.Equals.
                If Me.CopyCustomPattern.Equals(.CopyCustomPattern) = False Then
                    Return False
                End If

                If Me.ScanCustomPattern.Equals(.ScanCustomPattern) = False Then
                    Return False
                End If
            End With
            ' Reached only after every member matched.
            Return True
        End Function

        ''' <summary>
        ''' AccountStop setting use
        ''' </summary>
        ''' <value>True:ON False:OFF</value>
        ''' <returns>True:ON False:OFF</returns>
        <XmlIgnore()> _
        Public Property IsAccountStop() As Boolean
            Get
                ' Reading normalizes the field: Nothing or empty is replaced by FUNC_OFF in place,
                ' so afterwards AccountStop, Equals and the XML all see "Off".
                If myAccountStop Is Nothing OrElse myAccountStop.Length = 0 Then
                    myAccountStop = CAuthUserSetting.FUNC_OFF
                End If

                ' Case-insensitive match with "On": "on", "ON" and "On" give True; anything else,
                ' including "True", gives False.
                If myAccountStop.ToUpper.Equals(CAuthUserSetting.FUNC_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the canonical "On" or "Off" is written, so a round trip through this
                ' property also fixes the casing.
                If value Then
                    myAccountStop = CAuthUserSetting.FUNC_ON
                Else
                    myAccountStop = CAuthUserSetting.FUNC_OFF
                End If

            End Set
        End Property

        ''' <summary>0 padding set</summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' IsNumeric(Nothing) and IsNumeric("") are False, so an unset AuthNo falls through
                ' to the empty result.
                If IsNumeric(myAuthNo) Then
                    ' Pads on the left to four characters; longer text comes back whole. Example:
                    ' "7" gives "0007", "123" gives "0123", "12345" stays "12345".
                    Return myAuthNo.PadLeft(4, "0"c)
                End If
                ' Non-numeric text such as "A1" shows as empty rather than unpadded.
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' SynchronizedTrack setting use
        ''' </summary>
        ''' <value>True:ON False:OFF</value>
        ''' <returns>True:ON False:OFF</returns>
        <XmlIgnore()> _
        Public Property IsSynchronizedTrack() As Boolean
            Get
                ' Same normalization as IsAccountStop: Nothing or empty becomes "Off" in the field
                ' before the test.
                If mySynchronizedTrack Is Nothing OrElse mySynchronizedTrack.Length = 0 Then
                    mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
                End If

                ' "on" in any casing reads True; every other text reads False.
                If mySynchronizedTrack.ToUpper.Equals(CAuthUserSetting.FUNC_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical text, as the IsAccountStop setter does.
                If value Then
                    mySynchronizedTrack = CAuthUserSetting.FUNC_ON
                Else
                    mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' Set Default Values
        ''' </summary>
        Public Sub SetDefault()
            ' Nested settings are reset in place through their own SetDefault, so references
            ' already handed out see the reset. CopyCustomPattern and ScanCustomPattern are
            ' replaced with new default instances instead.
            myAuthNo = ""
            ' These literals repeat the field initializers; changing a default means changing it
            ' in both places.
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""
            ' Nested settings are reset by their own SetDefault, so a Nothing member throws
            ' NullReferenceException here.
            myFunctionLimit.SetDefault()


            myTotalPrint.SetDefault()
            ' CBwPrint.SetDefault leaves Limit empty while a new CBwPrint starts at "0". After
            ' this call BwPrint and a fresh one therefore differ under CBwPrint.Equals, though
            ' LimitValue reads 0 for both.
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()

            ' Authentication data returns to "NoExist", the same text a new instance has.
            myCardAuthData = "NoExist"
            myBiometricAuthData = "NoExist"
            myBiometricAuthData2 = "NoExist"

            myBoxNumberLimit.SetDefault()
            myReferLicence.SetDefault()

            myServerName = ""
            ' Canonical "Off" is written straight into the fields without the Boolean setters.
            mySynchronizedTrack = CAuthUserSetting.FUNC_OFF
            myIconID = "1"
            myAccountStop = CAuthUserSetting.FUNC_OFF
            myNumberOfBox = "0"
            myBoxOperation = "Public"
            ' A reference obtained earlier from CopyCustomPattern or ScanCustomPattern keeps its
            ' old contents and is no longer part of this object.
            myCopyCustomPattern = New CAuthCustomPattern
            myScanCustomPattern = New CAuthCustomPattern
        End Sub

        ''' <summary>
        ''' Result of GetFunctionLimitTriStatus; without explicit values, AllEnable is 0,
        ''' PartlyDisable 1 and AllDisable 2.
        ''' </summary>
        Public Enum LimitTryStatus
            AllEnable
            PartlyDisable
            AllDisable
        End Enum
        ''' <summary>
        ''' Determine whether the function limit settings are all enabled, all disabled or mixed
        ''' </summary>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            ' Two all-or-nothing tests over the same twelve FunctionLimit members; AndAlso stops
            ' at the first member that fails, and whatever neither test catches is PartlyDisable.
            With Me
                ' All-enabled test: the five Enable...2 members must read "All",
                ' EnableAddressManualInput must be "On", and the six Boolean flags must be True.
                ' String "=" is case-sensitive unless Option Compare Text is set, so "all" does
                ' not count.
                If .FunctionLimit.EnablePrint2 = "All" AndAlso _
                    .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
                    .FunctionLimit.EnableScan2 = "All" AndAlso _
                    .FunctionLimit.EnableCopy2 = "All" AndAlso _
                    .FunctionLimit.EnableFaxSend2 = "All" AndAlso _
                    .FunctionLimit.IsEnableBox = True AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = True AndAlso _
                    .FunctionLimit.EnableAddressManualInput = CAuthUserSetting.FUNC_ON AndAlso _
                    .FunctionLimit.IsEnableWebBrowser = True AndAlso _
                    .FunctionLimit.IsEnableAuthDevice = True AndAlso _
                    .FunctionLimit.IsEnableMobilePrint = True AndAlso _
                    .FunctionLimit.IsEnableUsbRead = True Then
                    Return LimitTryStatus.AllEnable
                End If
                ' All-disabled test: the same twelve members must be "Off" or False. The
                ' Enable...2 members count as enabled only at "All" and disabled only at "Off", so
                ' any other value in one of them leads to PartlyDisable. Example: everything off
                ' except IsEnableUsbRead gives PartlyDisable.
                If .FunctionLimit.EnablePrint2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnablePrintSend2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableScan2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableCopy2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.EnableFaxSend2 = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableBox = False AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = False AndAlso _
                    .FunctionLimit.EnableAddressManualInput = CAuthUserSetting.FUNC_OFF AndAlso _
                    .FunctionLimit.IsEnableWebBrowser = False AndAlso _
                    .FunctionLimit.IsEnableAuthDevice = False AndAlso _
                    .FunctionLimit.IsEnableMobilePrint = False AndAlso _
                    .FunctionLimit.IsEnableUsbRead = False Then
                    Return LimitTryStatus.AllDisable
                End If

                ' Mixed settings land here, e.g. EnablePrint2 "All" with EnableScan2 "Off".
                Return LimitTryStatus.PartlyDisable
            End With
        End Function
    End Class
#End Region

End Namespace
