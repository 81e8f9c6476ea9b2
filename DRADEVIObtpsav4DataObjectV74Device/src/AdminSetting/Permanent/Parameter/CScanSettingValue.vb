' Groups many small device-setting classes. Each keeps its values as strings, sets defaults in
' New, and offers a Copy that builds a new instance field by field, copying nested setting objects
' through their own Copy. Equals compares field by field with ordinal string Equals and returns
' False at the first mismatch, so both sides and their fields must not be Nothing. Several classes
' add XmlIgnore Boolean views that translate their strings to and from "On"/"Off" or
' "True"/"False", so only the strings reach XML. CInputProfile, CIfaxModeCapability and
' CLearningSetting own nested objects, and CLearningSetting holds a CLearningTimerListCollection
' of CLearningTimer entries.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
#Region "UserAddress"

#Region "CIfaxPermanentAddress"
    ''' <summary>
    ''' Holds six text fields for a permanent Internet fax address. None has a Boolean view, so
    ''' ForwardOn and ShortenOn stay as whatever text callers store.
    ''' </summary>
    Public Class CIfaxPermanentAddress
        Private myMailAddress As String
        Private myBoxNo As String
        Private myPassword As String
        Private myForwardOn As String
        Private myShortenOn As String
        Private myForwardTo As String

        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property

        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal Value As String)
                myBoxNo = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property ForwardOn() As String
            Get
                Return myForwardOn
            End Get
            Set(ByVal Value As String)
                myForwardOn = Value
            End Set
        End Property

        Public Property ShortenOn() As String
            Get
                Return myShortenOn
            End Get
            Set(ByVal Value As String)
                myShortenOn = Value
            End Set
        End Property
        Public Property ForwardTo() As String
            Get
                Return myForwardTo
            End Get
            Set(ByVal Value As String)
                myForwardTo = Value
            End Set
        End Property

        ''' <summary>
        ''' All six fields start empty rather than Nothing, because Equals calls .Equals on each
        ''' one.
        ''' </summary>
        Public Sub New()
            Me.MailAddress = ""
            Me.BoxNo = ""
            Me.Password = ""
            Me.ForwardOn = ""
            Me.ShortenOn = ""
            Me.ForwardTo = ""
        End Sub

        ''' <summary>
        ''' Copies all six strings, Password included, so the copy carries the same password text.
        ''' </summary>
        Public Function Copy() As CIfaxPermanentAddress
            Dim objInfo As New CIfaxPermanentAddress

            With objInfo
                .MailAddress = Me.MailAddress
                .BoxNo = Me.BoxNo
                .Password = Me.Password
                .ForwardOn = Me.ForwardOn
                .ShortenOn = Me.ShortenOn
                .ForwardTo = Me.ForwardTo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the six fields in declaration order, case-sensitively, and stops at the first
        ''' difference. For example, ForwardOn "on" against "On" makes the addresses unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxPermanentAddress) As Boolean
            With objInfo
                If Not Me.MailAddress.Equals(.MailAddress) Then Return False
                If Not Me.BoxNo.Equals(.BoxNo) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.ForwardOn.Equals(.ForwardOn) Then Return False
                If Not Me.ShortenOn.Equals(.ShortenOn) Then Return False
                If Not Me.ForwardTo.Equals(.ForwardTo) Then Return False

            End With

            Return True
        End Function

    End Class
#End Region

#End Region

#Region "Job Flow"

#Region "Class CInputProfile"
    ''' <summary>
    ''' Combines three separate profile objects, one each for text, photo and graphic input, each
    ''' holding only a ProfileID.
    ''' </summary>
    Public Class CInputProfile
        Private myInputTextProfile As CInputTextProfile
        Private myInputPhotoProfile As CInputPhototProfile
        Private myInputGraphicProfile As CInputGraphicProfile

        Public Property InputTextProfile() As CInputTextProfile
            Get
                Return myInputTextProfile
            End Get
            Set(ByVal Value As CInputTextProfile)
                myInputTextProfile = Value
            End Set
        End Property


        Public Property InputPhotoProfile() As CInputPhototProfile
            Get
                Return myInputPhotoProfile
            End Get
            Set(ByVal Value As CInputPhototProfile)
                myInputPhotoProfile = Value
            End Set
        End Property


        Public Property InputGraphicProfile() As CInputGraphicProfile
            Get
                Return myInputGraphicProfile
            End Get
            Set(ByVal Value As CInputGraphicProfile)
                myInputGraphicProfile = Value
            End Set
        End Property


        Public Sub New()
            ' Each child is created here, so none of the three properties is Nothing on a new
            ' instance. Copy and Equals call into all three without checks.
            Me.InputTextProfile = New CInputTextProfile
            Me.InputPhotoProfile = New CInputPhototProfile
            Me.InputGraphicProfile = New CInputGraphicProfile
        End Sub

        Public Function Copy() As CInputProfile
            Dim objInfo As New CInputProfile

            With objInfo
                ' Each child is copied through its own Copy, so changing a ProfileID on the result
                ' leaves this instance alone.
                .InputTextProfile = Me.InputTextProfile.Copy
                .InputPhotoProfile = Me.InputPhotoProfile.Copy
                .InputGraphicProfile = Me.InputGraphicProfile.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Equal only when all three children report equal ProfileIDs. Text is checked first, then
        ''' photo, then graphic, and a Nothing child on either side throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputProfile) As Boolean
            With objInfo
                If Not Me.InputTextProfile.Equals(.InputTextProfile) Then Return False
                If Not Me.InputPhotoProfile.Equals(.InputPhotoProfile) Then Return False
                If Not Me.InputGraphicProfile.Equals(.InputGraphicProfile) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Sub Class CInputTextProfile "
    ''' <summary>
    ''' This class and the two after it share one shape: a single ProfileID that starts empty, is
    ''' copied as a string and is compared ordinally.
    ''' </summary>
    Public Class CInputTextProfile
        Private myProfileID As String

        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Sub New()
            Me.ProfileID = ""
        End Sub

        Public Function Copy() As CInputTextProfile
            Dim objInfo As New CInputTextProfile

            With objInfo
                .ProfileID = Me.ProfileID
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The comparison is case-sensitive, so "A1" and "a1" differ. A ProfileID set to Nothing on
        ''' this side makes the call throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputTextProfile) As Boolean
            With objInfo
                If Not Me.ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Sub Class CInputPhototProfile "
    ''' <summary>
    ''' Has the same shape as CInputTextProfile. As a separate type, the photo slot of CInputProfile
    ''' only accepts this class.
    ''' </summary>
    Public Class CInputPhototProfile
        Private myProfileID As String

        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Sub New()
            Me.ProfileID = ""
        End Sub

        Public Function Copy() As CInputPhototProfile
            Dim objInfo As New CInputPhototProfile

            With objInfo
                .ProfileID = Me.ProfileID
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputPhototProfile) As Boolean
            With objInfo
                If Not Me.ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Sub Class CInputGraphicProfile "
    ''' <summary>
    ''' Has the same shape as the other two profile classes and fills the graphic slot of
    ''' CInputProfile.
    ''' </summary>
    Public Class CInputGraphicProfile
        Private myProfileID As String

        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Sub New()
            Me.ProfileID = ""
        End Sub

        Public Function Copy() As CInputGraphicProfile
            Dim objInfo As New CInputGraphicProfile

            With objInfo
                .ProfileID = Me.ProfileID
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputGraphicProfile) As Boolean
            With objInfo
                If Not Me.ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function
    End Class

#End Region

#End Region

#Region "Permanent Report"
    ''' <summary>
    ''' Holds six print switches as the strings that CStr(Boolean) produces. Each has an XmlIgnore
    ''' Boolean property that converts with CBool on read and CStr on write.
    ''' </summary>
    Public Class CIfaxPermanentReport
        Private myMdnMessagePrint As String
        Private myDsnMessagePrint As String
        Private myMailBodyPrint As String
        Private myErrorMailPrint As String
        Private mySendErrorReportPrint As String
        Private myReceiveErrorReportPrint As String

        Property MdnMessagePrint() As String
            Get
                Return Me.myMdnMessagePrint
            End Get
            Set(ByVal value As String)
                Me.myMdnMessagePrint = value
            End Set
        End Property

        Property DsnMessagePrint() As String
            Get
                Return Me.myDsnMessagePrint
            End Get
            Set(ByVal value As String)
                Me.myDsnMessagePrint = value
            End Set
        End Property

        Property MailBodyPrint() As String
            Get
                Return Me.myMailBodyPrint
            End Get
            Set(ByVal value As String)
                Me.myMailBodyPrint = value
            End Set
        End Property

        Property ErrorMailPrint() As String
            Get
                Return Me.myErrorMailPrint
            End Get
            Set(ByVal value As String)
                Me.myErrorMailPrint = value
            End Set
        End Property

        Property SendErrorReportPrint() As String
            Get
                Return Me.mySendErrorReportPrint
            End Get
            Set(ByVal value As String)
                Me.mySendErrorReportPrint = value
            End Set
        End Property

        Property ReceiveErrorReportPrint() As String
            Get
                Return Me.myReceiveErrorReportPrint
            End Get
            Set(ByVal value As String)
                Me.myReceiveErrorReportPrint = value
            End Set
        End Property

        Public Sub New()
            ' CStr(True) gives "True" and CStr(False) gives "False". So every switch starts as
            ' "True" except DsnMessagePrint, which starts as "False".
            Me.myMdnMessagePrint = CStr(True)
            Me.myDsnMessagePrint = CStr(False)
            Me.myMailBodyPrint = CStr(True)
            Me.myErrorMailPrint = CStr(True)
            Me.mySendErrorReportPrint = CStr(True)
            Me.myReceiveErrorReportPrint = CStr(True)
        End Sub

        ''' <summary>
        ''' Copies the stored text, not the parsed Booleans, so a switch holding "true" stays "true"
        ''' in the copy.
        ''' </summary>
        Function Copy() As CIfaxPermanentReport
            Dim ret As New CIfaxPermanentReport

            With ret
                .MdnMessagePrint = Me.MdnMessagePrint
                .DsnMessagePrint = Me.DsnMessagePrint
                .MailBodyPrint = Me.MailBodyPrint
                .ErrorMailPrint = Me.ErrorMailPrint
                .SendErrorReportPrint = Me.SendErrorReportPrint
                .ReceiveErrorReportPrint = Me.ReceiveErrorReportPrint
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Compares the stored strings, not their Boolean meaning. So "True" and "true" differ here
        ''' even though CBool reads both as True.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CIfaxPermanentReport) As Boolean
            With objInfo
                If Not Me.MdnMessagePrint.Equals(.MdnMessagePrint) Then Return False
                If Not Me.DsnMessagePrint.Equals(.DsnMessagePrint) Then Return False
                If Not Me.MailBodyPrint.Equals(.MailBodyPrint) Then Return False
                If Not Me.ErrorMailPrint.Equals(.ErrorMailPrint) Then Return False
                If Not Me.SendErrorReportPrint.Equals(.SendErrorReportPrint) Then Return False
                If Not Me.ReceiveErrorReportPrint.Equals(.ReceiveErrorReportPrint) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsMdnMessagePrint() As Boolean
            Get
                ' CBool parses the string: "True" or "False" in any letter case, or a number where
                ' any nonzero value is True, so "0" gives False. Any other text, including "",
                ' throws InvalidCastException. The Is properties below read their fields the same
                ' way.
                Return CBool(Me.myMdnMessagePrint)
            End Get
            Set(ByVal value As Boolean)
                ' Writes back the CStr form, so XML always sees "True" or "False" after a Boolean
                ' set.
                Me.myMdnMessagePrint = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsDsnMessagePrint() As Boolean
            Get
                Return CBool(Me.myDsnMessagePrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myDsnMessagePrint = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsMailBodyPrint() As Boolean
            Get
                Return CBool(Me.myMailBodyPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myMailBodyPrint = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsErrorMailPrintt reads and writes myErrorMailPrint the same way the other five do for
        ''' their fields.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsErrorMailPrintt() As Boolean
            Get
                Return CBool(Me.myErrorMailPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myErrorMailPrint = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsSendErrorReportPrint() As Boolean
            Get
                Return CBool(Me.mySendErrorReportPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.mySendErrorReportPrint = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsReceiveErrorReportPrint() As Boolean
            Get
                Return CBool(Me.myReceiveErrorReportPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myReceiveErrorReportPrint = CStr(value)
            End Set
        End Property
    End Class
#End Region

#Region "Fax Part"

#Region "CIfaxModeCapability"
    ''' <summary>
    ''' Combines an Internet fax capability switch, kept as text, with three nested capability
    ''' objects. Copy and Equals go down into the nested objects through their own Copy and Equals.
    ''' </summary>
    Public Class CIfaxModeCapability
        Private myIfaxCapability As String
        Private myResolutionCapability As CResolutionCapability
        Private myPaperCapability As CPaperCapability
        Private myCompression As CCompression

        Public Property IfaxCapability() As String
            Get
                Return Me.myIfaxCapability
            End Get
            Set(ByVal Value As String)
                Me.myIfaxCapability = Value
            End Set
        End Property

        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal Value As CResolutionCapability)
                myResolutionCapability = Value
            End Set
        End Property

        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal Value As CPaperCapability)
                myPaperCapability = Value
            End Set
        End Property

        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal Value As CCompression)
                myCompression = Value
            End Set
        End Property

        Public Sub New()
            ' Starts as "False", which the CBool in IsIfaxCapability reads as False.
            myIfaxCapability = "False"

            ' The nested objects are created here because Copy and Equals call into them without
            ' checking for Nothing.
            myResolutionCapability = New CResolutionCapability
            myPaperCapability = New CPaperCapability
            myCompression = New CCompression
        End Sub

        Public Function Copy() As CIfaxModeCapability
            Dim ret As New CIfaxModeCapability

            ret.IfaxCapability = Me.IfaxCapability

            ' New already creates nested objects, but these lines replace them with copies of this
            ' instance's objects, so the two instances share none.
            ret.ResolutionCapability = Me.ResolutionCapability.Copy
            ret.PaperCapability = Me.PaperCapability.Copy
            ret.Compression = Me.Compression.Copy

            Return ret
        End Function

        ''' <summary>
        ''' Checks the capability string first, then resolution, paper and compression in that
        ''' order, and returns at the first difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxModeCapability) As Boolean
            With objInfo
                If Not Me.IfaxCapability.Equals(.IfaxCapability) Then Return False

                If Not Me.ResolutionCapability.Equals(.ResolutionCapability) Then Return False
                If Not Me.PaperCapability.Equals(.PaperCapability) Then Return False
                If Not Me.Compression.Equals(.Compression) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                ' Throws InvalidCastException if IfaxCapability holds text that CBool cannot
                ' parse, such as "".
                Return CBool(Me.myIfaxCapability)
            End Get
            Set(value As Boolean)
                Me.myIfaxCapability = CStr(value)
            End Set
        End Property
    End Class
#End Region
#End Region

#Region "Holdboxjob"
    ''' <summary>
    ''' Holds two switches as "On"/"Off" text, with XmlIgnore Boolean views that map the text to
    ''' True only for "On".
    ''' </summary>
    Public Class CHoldBoxJob
        Private myEnable As String
        Private myPrintAndDelete As String
        ''' <summary>
        ''' The Boolean setters store exactly these two strings.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property PrintAndDelete() As String
            Get
                Return Me.myPrintAndDelete
            End Get
            Set(ByVal Value As String)
                Me.myPrintAndDelete = Value
            End Set
        End Property

        Public Sub New()
            ' Both start empty, and the Boolean getters read that as False without changing the
            ' field.
            Me.Enable = ""
            Me.PrintAndDelete = ""
        End Sub

        Public Function Copy() As CHoldBoxJob
            Dim objInfo As New CHoldBoxJob

            With objInfo
                .Enable = Me.Enable
                .PrintAndDelete = Me.PrintAndDelete
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHoldBoxJob) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrintAndDelete.Equals(.PrintAndDelete) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Empty or Nothing reads as False and leaves the field as it is. Only exact "On"
                ' is True, so "on" or "Off" give False.
                If myEnable Is Nothing OrElse _
                   Me.myEnable.Length = 0 Then
                    Return False
                End If

                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores "Off", not "". For example, a new instance holds "", and
                ' after IsEnable = False it holds "Off", so Equals against a fresh instance
                ' returns False.
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintAndDelete() As Boolean
            Get
                ' Uses the same mapping as IsEnable, applied to PrintAndDelete. Empty text stays
                ' untouched, and only exact "On" reads as True.
                If myPrintAndDelete Is Nothing OrElse _
                   Me.myPrintAndDelete.Length = 0 Then
                    Return False
                End If

                If Me.myPrintAndDelete.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myPrintAndDelete = COMMON_ON
                Else
                    Me.myPrintAndDelete = COMMON_OFF
                End If
            End Set
        End Property
    End Class
#End Region

#Region "CIfaxAuthentication"
    ''' <summary>
    ''' Holds five text fields for authentication settings, all starting empty. Interval is also
    ''' held as text, not as a number.
    ''' </summary>
    Public Class CIfaxAuthentication
        Private myType As String
        Private myInterval As String

        Private myName As String
        Private myPassword As String
        Private myRealm As String

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Interval() As String
            Get
                Return Me.myInterval
            End Get
            Set(ByVal Value As String)
                Me.myInterval = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        Public Property Realm() As String
            Get
                Return Me.myRealm
            End Get
            Set(ByVal value As String)
                Me.myRealm = value
            End Set
        End Property

        Public Sub New()
            Me.myType = ""
            Me.myInterval = ""
            Me.myName = ""
            Me.myPassword = ""
            Me.myRealm = ""
        End Sub

        ''' <summary>
        ''' Copies all five strings, Password included, into a new instance.
        ''' </summary>
        Public Function Copy() As CIfaxAuthentication
            Dim ret As New CIfaxAuthentication

            With ret
                .Type = Me.Type
                .Interval = Me.Interval
                .Name = Me.Name
                .Password = Me.Password
                .Realm = Me.Realm
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Compares type, interval, name, password and realm in that order. Interval is compared as
        ''' text, so "05" and "5" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxAuthentication) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Interval.Equals(.Interval) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.Realm.Equals(.Realm) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "CHeaderFooterUserTrackName"
    ''' <summary>
    ''' Holds a single Enable string that starts as "On". There is no Boolean view, so callers
    ''' compare the text themselves.
    ''' </summary>
    Public Class CHeaderFooterUserTrackName
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = "On"
        End Sub

        Public Function Copy() As CHeaderFooterUserTrackName
            Dim objInfo As New CHeaderFooterUserTrackName

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterUserTrackName) As Boolean
            With objInfo
                ' Case-sensitive, so "on" and "On" count as different settings.
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Class CInformation"
    ''' <summary>
    ''' Holds four text settings, with public constants listing the expected values. The Tti and Rti
    ''' constants share the same three strings, and COMMON_OFF holds the same text as Tti_Off.
    ''' </summary>
    Public Class CInformation
        Private myTti As String
        Private myFontHeight As String
        Private myPrintReceiversName As String
        Private myRti As String
        Public Const Tti_Off As String = "Off"
        Public Const Tti_InSide As String = "Inside"
        Public Const Tti_OutSide As String = "Outside"
        Public Const Rti_Off As String = "Off"
        Public Const Rti_InSide As String = "Inside"
        Public Const Rti_OutSide As String = "Outside"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const FontHeight_Normal As String = "Normal"
        Public Const FontHeight_Half As String = "Half"


        Public Property Tti() As String
            Get
                Return Me.myTti
            End Get
            Set(ByVal Value As String)
                Me.myTti = Value
            End Set
        End Property

        Public Property FontHeight() As String
            Get
                Return Me.myFontHeight
            End Get
            Set(ByVal Value As String)
                Me.myFontHeight = Value
            End Set
        End Property

        Public Property PrintReceiversName() As String
            Get
                Return Me.myPrintReceiversName
            End Get
            Set(ByVal Value As String)
                Me.myPrintReceiversName = Value
            End Set
        End Property

        Public Property Rti() As String
            Get
                Return Me.myRti
            End Get
            Set(ByVal Value As String)
                Me.myRti = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets the defaults: Tti "Outside", FontHeight "Normal", PrintReceiversName "Off" via
        ''' Tti_Off, and Rti "Off".
        ''' </summary>
        Public Sub New()
            Me.myTti = Tti_OutSide
            Me.myFontHeight = FontHeight_Normal
            Me.myPrintReceiversName = Tti_Off
            Me.myRti = Rti_Off
        End Sub

        Public Function Copy() As CInformation
            Dim objInfo As New CInformation

            With objInfo
                .Tti = Me.Tti
                .FontHeight = Me.FontHeight
                .PrintReceiversName = Me.PrintReceiversName
                .Rti = Me.Rti
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the text as stored, case-sensitively. A value outside the constants is kept and
        ''' compared like any other.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInformation) As Boolean
            With objInfo
                If Not Me.Tti.Equals(.Tti) Then Return False
                If Not Me.FontHeight.Equals(.FontHeight) Then Return False
                If Not Me.PrintReceiversName.Equals(.PrintReceiversName) Then Return False
                If Not Me.Rti.Equals(.Rti) Then Return False
            End With

            Return True
        End Function


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFontHeightHalf() As Boolean
            Get
                ' Rewrites an empty or Nothing FontHeight to "Normal" before reading, so reading
                ' can change the field and what Equals and XML see later. For example, a field
                ' holding "" holds "Normal" after one read of IsFontHeightHalf.
                If myFontHeight Is Nothing OrElse _
                   Me.myFontHeight.Length = 0 Then
                    myFontHeight = FontHeight_Normal
                End If

                ' Only exact "Half" gives True. Other text, such as "half", reads as False but is
                ' kept unchanged.
                If Me.myFontHeight = FontHeight_Half Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFontHeight = FontHeight_Half
                Else
                    myFontHeight = FontHeight_Normal
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintReceiversName() As Boolean
            Get
                ' Rewrites an empty or Nothing value to "Off" first. Tti_Off and COMMON_OFF hold
                ' the same text, so the result matches what the setter stores for False.
                If myPrintReceiversName Is Nothing OrElse _
                   Me.myPrintReceiversName.Length = 0 Then
                    myPrintReceiversName = Tti_Off
                End If

                ' True only for exactly "On". Any other non-empty text reads as False and is left
                ' in place.
                If Me.myPrintReceiversName = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myPrintReceiversName = COMMON_ON
                Else
                    myPrintReceiversName = Tti_Off
                End If
            End Set
        End Property
    End Class
#End Region

#Region "Class CInitialMode"
    ''' <summary>
    ''' Holds three text settings that all start empty. The CopyInfo property is backed by myCopy,
    ''' while Copy is the cloning method.
    ''' </summary>
    Public Class CInitialMode
        Private myCopy As String
        Private myScan As String
        Private myFax As String

        Public Property CopyInfo() As String
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As String)
                Me.myCopy = Value
            End Set
        End Property

        Public Property Scan() As String
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As String)
                Me.myScan = Value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property

        Public Sub New()
            Me.CopyInfo = ""
            Me.Scan = ""
            Me.Fax = ""
        End Sub

        Public Function Copy() As CInitialMode
            Dim objInfo As New CInitialMode

            With objInfo
                .CopyInfo = Me.CopyInfo
                .Scan = Me.Scan
                .Fax = Me.Fax
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares CopyInfo, Scan and Fax as stored text, in that order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInitialMode) As Boolean
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region


#Region "Class IPAddress"

    ''' <summary>
    ''' Holds two text settings with constants listing their values. The defaults are "NecMode" and
    ''' "Disable".
    ''' </summary>
    Public Class CIPAddressFax

        Private myCompatibleSetting As String
        Private myColorPermission As String

        Public Const CompatibleSetting_NecMode As String = "NecMode"
        Public Const CompatibleSetting_CiajMode As String = "CiajMode"
        Public Const ColorPermission_Enable As String = "Enable"
        Public Const ColorPermission_Disable As String = "Disable"

        Public Property CompatibleSetting() As String
            Get
                Return myCompatibleSetting
            End Get
            Set(ByVal Value As String)
                myCompatibleSetting = Value
            End Set
        End Property

        Public Property ColorPermission() As String
            Get
                Return myColorPermission
            End Get
            Set(ByVal Value As String)
                myColorPermission = Value
            End Set
        End Property

        Public Sub New()
            myCompatibleSetting = CompatibleSetting_NecMode
            myColorPermission = ColorPermission_Disable
        End Sub

        Public Function Copy() As CIPAddressFax
            Dim objInfo As New CIPAddressFax

            With objInfo
                .CompatibleSetting = Me.CompatibleSetting
                .ColorPermission = Me.ColorPermission
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the text as stored. Setters do not check against the constants, so any stored
        ''' text takes part in the comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressFax) As Boolean
            With objInfo
                If Not Me.CompatibleSetting.Equals(.CompatibleSetting) Then Return False
                If Not Me.ColorPermission.Equals(.ColorPermission) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region


#Region "CHidIClass"
    ''' <summary>
    ''' Holds three settings as digit strings, defaulting to "0", "6" and "1". Callers are
    ''' responsible for parsing them.
    ''' </summary>
    Public Class CHidIClass
        Private myIdBlockNumber As String
        Private myIdByteAddress As String
        Private myIdLength As String

        Public Property IdBlockNumber() As String
            Get
                Return Me.myIdBlockNumber
            End Get
            Set(ByVal Value As String)
                Me.myIdBlockNumber = Value
            End Set
        End Property

        Public Property IdByteAddress() As String
            Get
                Return Me.myIdByteAddress
            End Get
            Set(ByVal Value As String)
                Me.myIdByteAddress = Value
            End Set
        End Property

        Public Property IdLength() As String
            Get
                Return Me.myIdLength
            End Get
            Set(ByVal Value As String)
                Me.myIdLength = Value
            End Set
        End Property

        Public Sub New()
            Me.myIdBlockNumber = "0"
            Me.myIdByteAddress = "6"
            Me.myIdLength = "1"
        End Sub

        Public Function Copy() As CHidIClass
            Dim objInfo As New CHidIClass

            With objInfo
                .IdBlockNumber = Me.IdBlockNumber
                .IdByteAddress = Me.IdByteAddress
                ' Reads the field directly rather than through the property, which gives the same
                ' string.
                .IdLength = myIdLength
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The values are compared as text, so "06" and "6" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHidIClass) As Boolean
            With objInfo
                If Not Me.IdBlockNumber.Equals(.IdBlockNumber) Then Return False
                If Not Me.IdByteAddress.Equals(.IdByteAddress) Then Return False
                If Not Me.IdLength.Equals(.IdLength) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Class CInspectLog "
    ''' <summary>
    ''' Holds two text switches that start empty. There is no Boolean view, and Copy and Equals work
    ''' field by field.
    ''' </summary>
    Public Class CInspectLog
        Private myEnable As String
        Private myOverWrite As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property OverWrite() As String
            Get
                Return Me.myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        Public Sub New()
            Me.Enable = ""
            Me.OverWrite = ""
        End Sub

        Public Function Copy() As CInspectLog
            Dim objInfo As New CInspectLog

            With objInfo
                .Enable = Me.Enable
                .OverWrite = Me.OverWrite
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInspectLog) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.OverWrite.Equals(.OverWrite) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Class LearningSetting"

    '-- New added class ver 3.0
    Public Class CLearningSetting
        ''' <summary>
        ''' Holds two On/Off switches, an adjustment level kept as text, and an owned list of
        ''' learning timers.
        ''' </summary>
        Private myEnable As String
        Private myAutoAdjustmentLevel As String
        Private myLearningTimerList As CLearningTimerListCollection
        Private myUsageDataClear As String

        Public Const CONST_ON As String = "On"
        Public Const CONST_OFF As String = "Off"

        Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Property AutoAdjustmentLevel() As String
            Get
                Return Me.myAutoAdjustmentLevel
            End Get
            Set(ByVal value As String)
                Me.myAutoAdjustmentLevel = value
            End Set
        End Property

        Property LearningTimerList() As CLearningTimerListCollection
            Get
                Return Me.myLearningTimerList
            End Get
            Set(ByVal value As CLearningTimerListCollection)
                Me.myLearningTimerList = value
            End Set
        End Property

        Property UsageDataClear() As String
            Get
                Return Me.myUsageDataClear
            End Get
            Set(ByVal value As String)
                Me.myUsageDataClear = value
            End Set
        End Property

        Public Sub New()
            ' Sets both switches to "Off" and the level to "1". It also creates an empty timer
            ' list here, because Copy and Equals call into it.
            Me.myEnable = CONST_OFF
            Me.myAutoAdjustmentLevel = "1"
            Me.myLearningTimerList = New CLearningTimerListCollection
            Me.myUsageDataClear = CONST_OFF
        End Sub

        Public Function Copy() As CLearningSetting
            Dim ret As New CLearningSetting
            With ret
                .Enable = Me.Enable
                .AutoAdjustmentLevel = Me.AutoAdjustmentLevel
                ' Deep-copies the timer list through CLearningTimerListCollection.Copy, which
                ' copies each timer.
                .LearningTimerList = Me.LearningTimerList.Copy
                .UsageDataClear = Me.UsageDataClear
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Checks enable, level, timer list and usage-data switch in that order. The list check
        ''' needs the same timers in the same order. objInfo must not be Nothing, but a Nothing
        ''' LearningTimerList on objInfo gives False instead of throwing, because the list Equals
        ''' tests its argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningSetting) As Boolean
            'Enable 
            If Not Me.Enable.Equals(objInfo.Enable) Then
                Return False
            End If
            'AutoAdjustmentLevel
            If Not Me.AutoAdjustmentLevel.Equals(objInfo.AutoAdjustmentLevel) Then
                Return False
            End If
            'LearningTimerList
            If Not Me.LearningTimerList.Equals(objInfo.LearningTimerList) Then
                Return False
            End If
            'UsageDataClear
            If Not Me.UsageDataClear.Equals(objInfo.UsageDataClear) Then
                Return False
            End If
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Rewrites an empty or Nothing Enable to "Off" before the check, so reading
                ' IsEnable can change the stored text and a later Equals result.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = CONST_OFF
                End If
                If Me.myEnable.Equals(CONST_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = CONST_ON
                Else
                    Me.myEnable = CONST_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUsageDataClear() As Boolean
            Get
                ' Applies the same rewrite to UsageDataClear: "" becomes "Off" when it is read.
                If String.IsNullOrEmpty(Me.myUsageDataClear) Then
                    Me.myUsageDataClear = CONST_OFF
                End If
                If Me.myUsageDataClear.Equals(CONST_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUsageDataClear = CONST_ON
                Else
                    Me.myUsageDataClear = CONST_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds a weekday code plus on and off times, serialized under the XML type name
    ''' LearningTimer. Week is expected to hold one of the three-letter constants below, but the
    ''' setter accepts any text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LearningTimer")> _
    Public Class CLearningTimer
        Private myWeek As String
        Private myOnTime As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue
        Private myOffTime As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue

        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                Me.myWeek = value
            End Set
        End Property

        Property OnTime() As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue
            Get
                Return Me.myOnTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue)
                Me.myOnTime = value
            End Set
        End Property

        Property OffTime() As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue
            Get
                Return Me.myOffTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue)
                Me.myOffTime = value
            End Set
        End Property

        Public Sub New()
            Me.myWeek = ""
            ' Both times are created here, because Copy and Equals call into them without checks.
            Me.myOnTime = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue
            Me.myOffTime = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CCommonTimeAccessValue
        End Sub

        Public Function Copy() As CLearningTimer
            Dim ret As New CLearningTimer
            With ret
                .Week = Me.Week
                ' The times are copied through CCommonTimeAccessValue.Copy rather than shared.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Compares Week as text first, then OnTime and OffTime through their own Equals. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CLearningTimer) As Boolean
            'Week
            If Not Me.Week.Equals(objInfo.Week) Then
                Return False
            End If
            'OnTime
            If Not Me.OnTime.Equals(objInfo.OnTime) Then
                Return False
            End If
            'OffTime
            If Not Me.OffTime.Equals(objInfo.OffTime) Then
                Return False
            End If
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Keeps a typed CollectionBase list of CLearningTimer, serialized under the XML type name
    ''' LearningTimerList. CLearningSetting owns one instance.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LearningTimerList")> _
    Public Class CLearningTimerListCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CLearningTimer
            Get
                Return CType(List.Item(index), CLearningTimer)
            End Get
            Set(ByVal value As CLearningTimer)
                List.Item(index) = value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As CLearningTimer) As Integer
            ' Returns the index where the timer was placed, which equals the count before the
            ' call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CLearningTimer) As Integer
            ' Matches by Object.Equals, which CLearningTimer leaves as reference identity. So only
            ' the same instance is found, and a Copy of a timer gives -1.
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CLearningTimer)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CLearningTimer)
            ' CollectionBase throws ArgumentException if this exact instance is not in the list.
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CLearningTimer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list of copied timers in the same order. An empty list yields an empty
        ''' list.
        ''' </summary>
        Public Function Copy() As CLearningTimerListCollection
            Dim ret As New CLearningTimerListCollection
            For i As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Order matters: a list of Mon then Tue against one of Tue then Mon returns False at index
        ''' 0. Nothing returns False, which lets CLearningSetting.Equals pass a Nothing list safely.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningTimerListCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i
            Return True
        End Function
    End Class
#End Region

End Namespace
