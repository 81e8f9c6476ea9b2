Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Serialized under the type name "AuthUserSetting" with no namespace, unlike the date and
    ''' extension types. Changing TypeName changes the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthUserSetting")> _
    Public Class CAuthUserSetting
        ''' <summary>
        ''' Every nested setting object is created here because Copy, Equals and SetDefault call
        ''' into them without null checks.
        ''' </summary>
        Public Sub New()
            Me.myAuthNo = ""
            Me.myUserType = "User"
            Me.myAddress = ""
            Me.myUserName = ""
            ' Stored as the string "True". Option Strict On in this file requires the explicit
            ' ToString.
            Me.myOverWritePassword = True.ToString
            Me.myPassword = ""
            Me.myTargetTrackType = "TrackName"
            Me.myTrackID = ""
            Me.myTrackName = ""
            Me.myFunctionLimit = New CFunctionLimit
            Me.myTotalPrint = New CTotalPrint
            Me.myBwPrint = New CBwPrint
            Me.myColorPrint = New CColorPrint
            Me.myColorSend = New CUserColorSend
            ' Card and biometric fields start at AUTHDATA_NOEXIST, and SetDefault restores the
            ' same value.
            Me.myCardAuthData = AUTHDATA_NOEXIST
            Me.myBiometricAuthData = AUTHDATA_NOEXIST
            Me.myBoxNumberLimit = New CUserBoxLimit
            Me.myReferLicence = New CUserReferLicence
            Me.myServerName = ""
            Me.myIconID = "1"
        End Sub

        ''' <summary>
        ''' Nested objects are deep-copied through their own Copy. Strings are assigned directly
        ''' because they are immutable.
        ''' </summary>
        Public Function Copy() As CAuthUserSetting
            Copy = New CAuthUserSetting
            With Copy
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName
                .FunctionLimit = Me.FunctionLimit.Copy
                .TotalPrint = Me.TotalPrint.Copy
                .BwPrint = Me.BwPrint.Copy
                .ColorPrint = Me.ColorPrint.Copy
                .ColorSend = Me.ColorSend.Copy
                .CardAuthData = Me.CardAuthData
                .BiometricAuthData = Me.BiometricAuthData
                .BoxNumberLimit = Me.BoxNumberLimit.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .ServerName = Me.ServerName
                .IconID = Me.IconID
            End With
        End Function

        ''' <summary>
        ''' Stops at the first differing field. Equals starts as False, so every Exit Function
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean
            With objInfo
                Equals = False
                If Me.AuthNo.Equals(.AuthNo) = False Then Exit Function
                If Me.UserType.Equals(.UserType) = False Then Exit Function
                If Me.Address.Equals(.Address) = False Then Exit Function
                If Me.UserName.Equals(.UserName) = False Then Exit Function
                If Me.OverWritePassword.Equals(.OverWritePassword) = False Then Exit Function
                ' When the argument's Password is Nothing the comparison is skipped, so that
                ' object matches whatever password this one holds.
                If .Password IsNot Nothing Then
                    If Me.Password.Equals(.Password) = False Then Exit Function
                End If
                If Me.TargetTrackType.Equals(.TargetTrackType) = False Then Exit Function
                If Me.TrackID.Equals(.TrackID) = False Then Exit Function
                If Me.TrackName.Equals(.TrackName) = False Then Exit Function
                ' Nested comparisons follow each class's own rules; for example, CColorPrint
                ' ignores Limit while its limit is off.
                If Me.FunctionLimit.Equals(.FunctionLimit) = False Then Exit Function
                If Me.TotalPrint.Equals(.TotalPrint) = False Then Exit Function
                If Me.BwPrint.Equals(.BwPrint) = False Then Exit Function
                If Me.ColorPrint.Equals(.ColorPrint) = False Then Exit Function
                If Me.ColorSend.Equals(.ColorSend) = False Then Exit Function
                If Me.CardAuthData.Equals(.CardAuthData) = False Then Exit Function
                If Me.BiometricAuthData.Equals(.BiometricAuthData) = False Then Exit Function
                If Me.BoxNumberLimit.Equals(.BoxNumberLimit) = False Then Exit Function
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Exit Function
                If Me.ServerName.Equals(.ServerName) = False Then Exit Function
                If Me.IconID.Equals(.IconID) = False Then Exit Function
            End With
            Return True
        End Function

        Public Const AUTHDATA_NOEXIST As String = "NoExist"
        Public Const AUTHDATA_EXIST As String = "Exist"

        ''' <summary>
        ''' Width used by DispAuthNo for zero padding.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property
        Private myAuthNo As String

        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property
        Private myUserType As String

        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property
        Private myAddress As String

        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property
        Private myUserName As String

        Public Property OverWritePassword() As String
            Get
                Return Me.myOverWritePassword
            End Get
            Set(ByVal Value As String)
                Me.myOverWritePassword = Value
            End Set
        End Property
        Private myOverWritePassword As String

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
        Private myPassword As String
        Public Property TargetTrackType() As String
            Get
                Return Me.myTargetTrackType
            End Get
            Set(ByVal Value As String)
                Me.myTargetTrackType = Value
            End Set
        End Property
        Private myTargetTrackType As String

        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal Value As String)
                Me.myTrackID = Value
            End Set
        End Property
        Private myTrackID As String

        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal Value As String)
                Me.myTrackName = Value
            End Set
        End Property
        Private myTrackName As String

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return Me.myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                Me.myFunctionLimit = Value
            End Set
        End Property
        Private myFunctionLimit As CFunctionLimit

        Public Property TotalPrint() As CTotalPrint
            Get
                Return Me.myTotalPrint
            End Get
            Set(ByVal Value As CTotalPrint)
                Me.myTotalPrint = Value
            End Set
        End Property
        Private myTotalPrint As CTotalPrint

        Public Property BwPrint() As CBwPrint
            Get
                Return Me.myBwPrint
            End Get
            Set(ByVal Value As CBwPrint)
                Me.myBwPrint = Value
            End Set
        End Property
        Private myBwPrint As CBwPrint

        Public Property ColorPrint() As CColorPrint
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal Value As CColorPrint)
                Me.myColorPrint = Value
            End Set
        End Property
        Private myColorPrint As CColorPrint

        Public Property ColorSend() As CUserColorSend
            Get
                Return Me.myColorSend
            End Get
            Set(ByVal Value As CUserColorSend)
                Me.myColorSend = Value
            End Set
        End Property
        Private myColorSend As CUserColorSend

        Public Property CardAuthData() As String
            Get
                Return Me.myCardAuthData
            End Get
            Set(ByVal Value As String)
                Me.myCardAuthData = Value
            End Set
        End Property
        Private myCardAuthData As String

        Public Property BiometricAuthData() As String
            Get
                Return Me.myBiometricAuthData
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthData = Value
            End Set
        End Property
        Private myBiometricAuthData As String

        Public Property BoxNumberLimit() As CUserBoxLimit
            Get
                Return Me.myBoxNumberLimit
            End Get
            Set(ByVal Value As CUserBoxLimit)
                Me.myBoxNumberLimit = Value
            End Set
        End Property
        Private myBoxNumberLimit As CUserBoxLimit

        ''' <summary>
        ''' ElementName repeats the property name, which pins the element name even if the property
        ''' is renamed.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ReferLicence")> _
        Public Property ReferLicence() As CUserReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As CUserReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property
        Private myReferLicence As CUserReferLicence

        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property
        Private myServerName As String

        Public Property IconID() As String
            Get
                Return Me.myIconID
            End Get
            Set(ByVal Value As String)
                Me.myIconID = Value
            End Set
        End Property
        Private myIconID As String

        ''' <summary>
        ''' Display-only. XmlIgnore keeps it out of the serialized XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' Non-numeric values, including empty or Nothing, display as an empty string.
                If IsNumeric(myAuthNo) = False Then
                    Return ""
                Else
                    ' Left-pads to four characters: "7" becomes "0007". "12345" stays unchanged
                    ' because PadLeft never truncates.
                    Return myAuthNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Resets in place. Nested objects keep their identity and are reset through their own
        ''' SetDefault, so any holder of a reference sees the change. OverWritePassword and
        ''' TargetTrackType keep their current values.
        ''' </summary>
        Public Sub SetDefault()
            Me.myAuthNo = ""
            Me.myUserType = "User"
            Me.myAddress = ""
            Me.myUserName = ""
            Me.myPassword = ""
            Me.myTrackID = ""
            Me.myTrackName = ""
            ' Throws if any nested object was set to Nothing.
            Me.myFunctionLimit.SetDefault()
            Me.myTotalPrint.SetDefault()
            Me.myBwPrint.SetDefault()
            Me.myColorPrint.SetDefault()
            Me.myColorSend.SetDefault()
            Me.myCardAuthData = AUTHDATA_NOEXIST
            Me.myBiometricAuthData = AUTHDATA_NOEXIST
            Me.myBoxNumberLimit.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myServerName = ""
            Me.myIconID = "1"

        End Sub
    End Class
End Namespace
