' Holds one user account's authentication settings as text fields plus nested limit, print, send,
' box and licence objects, shaped for XML serialization. Copy fills a new instance field by field
' and copies nested objects through their own Copy. It then calls copyBulkMaintenanceSettings to
' carry the bulk-maintenance auto-properties and EditFlag. Equals checks the fields from AuthNo to
' ServerName in order and stops at the first mismatch. SetDefault restores the same values as the
' field initializers and resets nested objects in place through their SetDefault. The Is*
' properties map the "On"/"Off" text to Boolean.
Namespace UserAuth.Parameter

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CAuthUserSetting

    ''' <summary>
    ''' Read as a number only by DispAuthNo; any other text displays as empty.
    ''' </summary>
    Private myAuthNo As String = ""
    Private myUserType As String = "User"
    Private myAddress As String = ""
    Private myUserName As String = ""
    ''' <summary>
    ''' Stored as text "True"/"False" like the other flags; Equals compares it case-sensitively, so
    ''' "true" and "True" differ.
    ''' </summary>
    Private myOverWritePassword As String = "True"
    Private myPassword As String = ""
    Private myTargetTrackType As String = "TrackName"
    Private myTrackID As String = ""
    Private myTrackName As String = ""
    ''' <summary>
    ''' The nested objects are created here so that Copy, Equals and SetDefault can call them
    ''' directly; each must stay non-Nothing for those methods to work.
    ''' </summary>
    Private myFunctionLimit As New CFunctionLimit
    Private myTotalPrint As New CTotalPrint
    Private myBwPrint As New CBwPrint
    Private myColorPrint As New CColorPrint
    Private myColorSend As New CUserColorSend
    ''' <summary>
    ''' "NoExist" is both the initial value and the value SetDefault restores, so both paths leave
    ''' this field with the same text.
    ''' </summary>
    Private myCardAuthData As String = "NoExist"
    Private myBiometricAuthData As String = "NoExist"
    Private myBoxNumberLimit As New CUserBoxLimit
    Private myReferLicence As New CUserReferLicence
    Private myServerName As String = ""

    ''' <summary>文字数制限 : Number</summary>
    Public Const LENGTH_NUMBER As Integer = 4

#Region "Property"

    ''' <summary>認証アカウントID</summary>
    Public Property AuthNo() As String
        Get
            Return myAuthNo
        End Get
        Set(ByVal Value As String)
            myAuthNo = Value
        End Set
    End Property

    ''' <summary>ユーザータイプ</summary>
    Public Property UserType() As String
        Get
            Return myUserType
        End Get
        Set(ByVal Value As String)
            myUserType = Value
        End Set
    End Property

    ''' <summary>Address</summary>
    Public Property Address() As String
        Get
            Return myAddress
        End Get
        Set(ByVal value As String)
            myAddress = value
        End Set
    End Property

    ''' <summary>ログインユーザーID</summary>
    Public Property UserName() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property

    ''' <summary>OverWritePassword</summary>
    Public Property OverWritePassword() As String
        Get
            Return myOverWritePassword
        End Get
        Set(ByVal value As String)
            myOverWritePassword = value
        End Set
    End Property

    ''' <summary>パスワード</summary>
    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property

    ''' <summary>TargetTrackType</summary>
    Public Property TargetTrackType() As String
        Get
            Return myTargetTrackType
        End Get
        Set(ByVal Value As String)
            myTargetTrackType = Value
        End Set
    End Property


    ''' <summary>TrackID</summary>
    Public Property TrackID() As String
        Get
            Return myTrackID
        End Get
        Set(ByVal value As String)
            myTrackID = value
        End Set
    End Property


    ''' <summary>TrackName</summary>
    Public Property TrackName() As String
        Get
            Return myTrackName
        End Get
        Set(ByVal Value As String)
            myTrackName = Value
        End Set
    End Property

    ''' <summary>FunctionLimit</summary>
    Public Property FunctionLimit() As CFunctionLimit
        Get
            Return myFunctionLimit
        End Get
        Set(ByVal Value As CFunctionLimit)
            myFunctionLimit = Value
        End Set
    End Property

    ''' <summary>TotalPrint</summary>
    Public Property TotalPrint() As CTotalPrint
        Get
            Return myTotalPrint
        End Get
        Set(ByVal Value As CTotalPrint)
            myTotalPrint = Value
        End Set
    End Property

    ''' <summary>BwPrint</summary>
    Public Property BwPrint() As CBwPrint
        Get
            Return myBwPrint
        End Get
        Set(ByVal value As CBwPrint)
            myBwPrint = value
        End Set
    End Property

    ''' <summary>ColorPrint</summary>
    Public Property ColorPrint() As CColorPrint
        Get
            Return myColorPrint
        End Get
        Set(ByVal Value As CColorPrint)
            myColorPrint = Value
        End Set
    End Property

    ''' <summary>ColorSend</summary>
    Public Property ColorSend() As CUserColorSend
        Get
            Return myColorSend
        End Get
        Set(ByVal Value As CUserColorSend)
            myColorSend = Value
        End Set
    End Property
    ''' <summary>CardAuthData</summary>
    Public Property CardAuthData() As String
        Get
            Return myCardAuthData
        End Get
        Set(ByVal Value As String)
            myCardAuthData = Value
        End Set
    End Property
    ''' <summary>BiometricAuthData</summary>
    Public Property BiometricAuthData() As String
        Get
            Return myBiometricAuthData
        End Get
        Set(ByVal Value As String)
            myBiometricAuthData = Value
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
    Public Property ReferLicence() As CUserReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As CUserReferLicence)
            myReferLicence = Value
        End Set
    End Property

    ''' <summary>ServerName</summary>
    Public Property ServerName() As String
        Get
            Return myServerName
        End Get
        Set(ByVal Value As String)
            myServerName = Value
        End Set
    End Property

#End Region

#Region "インスタンス設定"

    ''' <summary>
    ''' Public parameterless constructor, which XmlSerializer needs in order to create instances
    ''' while reading XML.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assignments go through the public properties, so the new object gets its own nested copies
    ''' in place of the ones it built in its constructor.
    ''' </summary>
    Public Function Copy() As CAuthUserSetting
        Dim objNewInfo As New CAuthUserSetting

        With objNewInfo
            .AuthNo = Me.AuthNo
            .UserType = Me.UserType
            .Address = Me.Address
            .UserName = Me.UserName
            .OverWritePassword = Me.OverWritePassword
            .Password = Me.Password
            .TargetTrackType = Me.TargetTrackType
            .TrackID = Me.TrackID
            .TrackName = Me.TrackName
            .FunctionLimit = Me.FunctionLimit.Copy()
            .TotalPrint = Me.TotalPrint.Copy()
            .BwPrint = Me.BwPrint.Copy()
            .ColorPrint = Me.ColorPrint.Copy()
            .ColorSend = Me.ColorSend.Copy()
            .CardAuthData = Me.CardAuthData
            .BiometricAuthData = Me.BiometricAuthData
            .BoxNumberLimit = Me.BoxNumberLimit.Copy
            .ReferLicence = Me.ReferLicence.Copy
            .ServerName = Me.ServerName
        End With
        ' Runs after the With block on the same new object, so the bulk-maintenance values are
        ' also in place before the copy is returned.
        copyBulkMaintenanceSettings(objNewInfo)

        Return objNewInfo
    End Function

    ''' <summary>
    ''' Compares text with ordinal, case-sensitive String.Equals and passes nested objects to their
    ''' own Equals. objInfo must not be Nothing, and neither may any field on this side.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean

        With objInfo
            If Me.AuthNo.Equals(.AuthNo) = False Then Return False
            If Me.UserType.Equals(.UserType) = False Then Return False
            If Me.Address.Equals(.Address) = False Then Return False
            If Me.UserName.Equals(.UserName) = False Then Return False
            If Me.OverWritePassword.Equals(.OverWritePassword) = False Then Return False
            If Me.Password.Equals(.Password) = False Then Return False
            If Me.TargetTrackType.Equals(.TargetTrackType) = False Then Return False
            If Me.TrackID.Equals(.TrackID) = False Then Return False
            If Me.TrackName.Equals(.TrackName) = False Then Return False
            If Me.FunctionLimit.Equals(.FunctionLimit) = False Then Return False
            If Me.TotalPrint.Equals(.TotalPrint) = False Then Return False
            If Me.BwPrint.Equals(.BwPrint) = False Then Return False
            If Me.ColorPrint.Equals(.ColorPrint) = False Then Return False
            If Me.ColorSend.Equals(.ColorSend) = False Then Return False
            If Me.CardAuthData.Equals(.CardAuthData) = False Then Return False
            If Me.BiometricAuthData.Equals(.BiometricAuthData) = False Then Return False
            If Me.BoxNumberLimit.Equals(.BoxNumberLimit) = False Then Return False
            If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
            If Me.ServerName.Equals(.ServerName) = False Then Return False
        End With

        Return True

    End Function

#End Region

    ''' <summary>表示用のAuthNoを取得する</summary>
    ''' <remarks>0 Fill付きのNumberを返します。</remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispAuthNo() As String
        Get
            ' IsNumeric rejects empty and non-numeric text, so "" and "abc" both display as "".
            If IsNumeric(myAuthNo) = False Then
                Return ""
            Else
                ' PadLeft only adds zeros and never cuts: "12" becomes "0012", "1234" stays "1234"
                ' and "12345" stays "12345".
                Return myAuthNo.PadLeft(4, "0"c)
            End If
        End Get
    End Property

    ''' <summary>設定項目を全てデフォルト化する。 </summary>
    Public Sub SetDefault()
        ' Text fields get the same literals as their initializers, so a reset object matches a
        ' freshly constructed one on these fields.
        myAuthNo = ""
        myUserType = "User"
        myAddress = ""
        myUserName = ""
        myOverWritePassword = "True"
        myPassword = ""
        myTargetTrackType = "TrackName"
        myTrackID = ""
        myTrackName = ""
        ' Resets the existing nested objects in place instead of replacing them, so any other
        ' holder of the same references sees the reset values.
        myFunctionLimit.SetDefault()
        myTotalPrint.SetDefault()
        myBwPrint.SetDefault()
        myColorPrint.SetDefault()
        myColorSend.SetDefault()
        myCardAuthData = "NoExist"
        myBiometricAuthData = "NoExist"
        myBoxNumberLimit.SetDefault()
        myReferLicence.SetDefault()
        myServerName = ""
    End Sub

#Region "Bulk maintenance (004)"
    ''' <summary>Whether the account is stopped (On/Off).</summary>
    Public Property AccountStop() As String = "Off"
    ''' <summary>Whether the user's track follows the user (On/Off).</summary>
    Public Property SynchronizedTrack() As String
    ''' <summary>
    ''' Each auto-property initializer runs per instance, so no two settings share a pattern or
    ''' authority object.
    ''' </summary>
    Public Property CopyCustomPattern() As New CUserCustomPattern
    Public Property ScanCustomPattern() As New CUserCustomPattern
    Public Property EmpowermentAuthority() As New CEmpowermentAuthority
    ''' <summary>The wizard's edit state of the setting (not written).</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.None

    ''' <summary>
    ''' Boolean view of AccountStop; only the string is written to XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAccountStop() As Boolean
        Get
            ' True only for "On"; "Off", Nothing and any other text read as False.
            Return AccountStop = "On"
        End Get
        Set(ByVal value As Boolean)
            ' Always writes "On" or "Off", so a round trip through this property replaces Nothing
            ' or other text with one of those two.
            AccountStop = If(value, "On", "Off")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSynchronizedTrack() As Boolean
        Get
            ' SynchronizedTrack has no initializer, so it starts as Nothing and reads as False
            ' until something sets it.
            Return SynchronizedTrack = "On"
        End Get
        Set(ByVal value As Boolean)
            SynchronizedTrack = If(value, "On", "Off")
        End Set
    End Property

    ''' <summary>
    ''' Strings and the EditFlag enum are copied by value. The three pattern and authority objects
    ''' go through their own Copy, so the target does not share them with this instance.
    ''' </summary>
    Private Sub copyBulkMaintenanceSettings(ByVal target As CAuthUserSetting)
        target.AccountStop = AccountStop
        target.SynchronizedTrack = SynchronizedTrack
        target.CopyCustomPattern = CopyCustomPattern.Copy
        target.ScanCustomPattern = ScanCustomPattern.Copy
        target.EmpowermentAuthority = EmpowermentAuthority.Copy
        ' EditFlag is not written to XML, but Copy still carries it, so a copy keeps the wizard's
        ' edit state.
        target.EditFlag = EditFlag
    End Sub
#End Region

End Class
End Namespace
