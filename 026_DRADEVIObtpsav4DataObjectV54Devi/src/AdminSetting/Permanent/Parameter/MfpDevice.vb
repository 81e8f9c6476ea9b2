' Settings classes that keep device parameters as strings. Each has a Copy that builds a new
' instance field by field and a typed Equals that compares field by field, returning False at the
' first difference. Parent classes such as CInputProfile, CIfaxModeCapability, CLearningSetting
' and the stamp list pass Copy and Equals on to the objects they hold. Flags are stored as On/Off
' or True/False text, and Boolean Is* properties marked XmlIgnore convert to and from that text,
' so XML serialization sees only the strings. These Equals methods overload rather than override
' Object.Equals, so collection lookups that call Object.Equals do not use them.
Option Strict Off
Imports System.Collections
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Typed list of CHeaderFooterStamp built on CollectionBase. Every member forwards to the
    ''' inherited List, so CollectionBase's checks apply: Nothing passed to Add, Insert, Remove or
    ''' the Item setter raises ArgumentNullException, and an index out of range raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Class CHeaderFooterStampList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CHeaderFooterStamp
            Get
                ' Valid indexes are 0 to Count - 1; CType narrows the stored Object back to the
                ' stamp type.
                Return CType(Me.List(index), CHeaderFooterStamp)
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CHeaderFooterStamp) As Integer
            ' Appends at the end and returns the new element's zero-based index, for example 2
            ' when the list already held two stamps.
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CHeaderFooterStamp) As Integer
            ' The inner list matches with Object.Equals, not with a typed Equals overload, and
            ' returns -1 when nothing matches.
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHeaderFooterStamp)
            ' index may be 0 through Count; inserting at Count appends, and elements at or after
            ' index move up by one.
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHeaderFooterStamp)
            ' Removes the first matching element; CollectionBase raises ArgumentException when the
            ' value is not in the list.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CHeaderFooterStamp) As Boolean
            ' Uses the same Object.Equals test as IndexOf, so it is True exactly when IndexOf
            ' would return 0 or more.
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list by calling Copy on each stamp in index order, so the result has the
        ''' same count and order as this list.
        ''' </summary>
        Public Function Copy() As CHeaderFooterStampList
            Dim objValue As New CHeaderFooterStampList
            ' For an empty list Me.Count - 1 is -1, so the loop body never runs and an empty list
            ' is returned.
            For i As Integer = 0 To Me.Count - 1
                objValue.Add(Me.Item(i).Copy)
            Next
            Return objValue
        End Function

        ''' <summary>
        ''' Element-by-element comparison that depends on order: the same stamps in different
        ''' positions compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHeaderFooterStampList) As Boolean
            ' A Nothing argument counts as unequal instead of raising.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Stopping on a count mismatch also keeps objInfo.Item(i) within range in the loop
            ' below.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Calls Equals on the other list's element with this list's element at the same
                ' index. For stamps A, B against A, C the loop matches at index 0 and returns
                ' False at index 1.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            ' Reached only when every index matched, which includes two empty lists.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A single On/Off flag kept as text that starts as On; the setter stores whatever text it is
    ''' given.
    ''' </summary>
    Public Class CHeaderFooterUserTrackName
        Private myEnable As String = "On"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns a new instance carrying the same Enable text.
        ''' </summary>
        Public Function Copy() As CHeaderFooterUserTrackName
            Dim objValue As CHeaderFooterUserTrackName = New CHeaderFooterUserTrackName()
            With objValue
                .Enable = Enable
            End With
            Return objValue
        End Function

        ''' <summary>
        ''' String.Equals here is ordinal and case-sensitive, so on and On differ. A Nothing
        ''' objInfo, or a Nothing Enable on this instance, raises NullReferenceException instead of
        ''' returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHeaderFooterUserTrackName) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Three numeric settings held as text with defaults 0, 6 and 1. Nothing parses them, so values
    ''' such as 06 and 6 count as different in Equals.
    ''' </summary>
    Public Class CHidIClass
        Private myIdBlockNumber As String = "0"
        Private myIdByteAddress As String = "6"
        Private myIdLength As String = "1"
        Public Property IdBlockNumber() As String
            Get
                Return myIdBlockNumber
            End Get
            Set(ByVal Value As String)
                myIdBlockNumber = Value
            End Set
        End Property
        Public Property IdByteAddress() As String
            Get
                Return myIdByteAddress
            End Get
            Set(ByVal Value As String)
                myIdByteAddress = Value
            End Set
        End Property
        Public Property IdLength() As String
            Get
                Return myIdLength
            End Get
            Set(ByVal Value As String)
                myIdLength = Value
            End Set
        End Property
        Public Function Copy() As CHidIClass
            Dim objValue As CHidIClass = New CHidIClass()
            With objValue
                .IdBlockNumber = IdBlockNumber
                .IdByteAddress = IdByteAddress
                ' Reads the backing field instead of the property; both give the same value.
                .IdLength = myIdLength
            End With
            Return objValue
        End Function
        ''' <summary>
        ''' The three strings are compared in declaration order, returning False at the first
        ''' difference; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHidIClass) As Boolean
            With objInfo
                If Not IdBlockNumber.Equals(.IdBlockNumber) Then Return False
                If Not IdByteAddress.Equals(.IdByteAddress) Then Return False
                If Not IdLength.Equals(.IdLength) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Two On/Off flags kept as text that start empty. The Boolean wrappers read empty as off but
    ''' leave the field untouched, so an instance keeps its empty strings until a setter runs.
    ''' </summary>
    Public Class CHoldBoxJob

        Private myEnable As String = ""
        Private myPrintAndDelete As String = ""

        ''' <summary>
        ''' The Boolean setters write only these two values, and the getters test only for
        ''' COMMON_ON.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PrintAndDelete() As String
            Get
                Return myPrintAndDelete
            End Get
            Set(ByVal Value As String)
                myPrintAndDelete = Value
            End Set
        End Property

        Public Function Copy() As CHoldBoxJob
            Dim objValue As CHoldBoxJob = New CHoldBoxJob()
            With objValue
                .Enable = Enable
                .PrintAndDelete = PrintAndDelete
            End With
            Return objValue
        End Function
        ''' <summary>
        ''' Compares the stored text, not its Boolean meaning. One instance with empty Enable and
        ''' another with Off both report IsEnable False, yet Equals returns False for them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHoldBoxJob) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrintAndDelete.Equals(.PrintAndDelete) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XML output, so only the Enable string is
        ''' written and read back.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty text reads as off, and unlike CInformation and CLearningSetting
                ' the field is not rewritten.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                ' Only the exact text On gives True; Off, on or any other text gives False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only On or Off, so after it runs the stored text is one of
                ' those two forms.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Boolean view of PrintAndDelete, hidden from XML like IsEnable and following the same
        ''' read and write rules.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintAndDelete() As Boolean
            Get
                If myPrintAndDelete Is Nothing OrElse myPrintAndDelete.Length = 0 Then Return False
                If myPrintAndDelete.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPrintAndDelete = COMMON_ON
                Else
                    myPrintAndDelete = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Five free-text authentication values, all starting empty. Copy and Equals each list every
    ''' field, so a new field has to be added to both to take part in cloning and comparison.
    ''' </summary>
    Public Class CIfaxAuthentication
        Private myType As String = ""
        Private myInterval As String = ""
        Private myName As String = ""
        Private myPassword As String = ""
        Private myRealm As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Interval() As String
            Get
                Return myInterval
            End Get
            Set(ByVal Value As String)
                myInterval = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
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
        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal Value As String)
                myRealm = Value
            End Set
        End Property

        ''' <summary>
        ''' Field-by-field copy into a new instance; the copy holds the same string values.
        ''' </summary>
        Public Function Copy() As CIfaxAuthentication
            Dim objValue As CIfaxAuthentication = New CIfaxAuthentication()
            With objValue
                .Type = Type
                .Interval = Interval
                .Name = Name
                .Password = Password
                .Realm = Realm
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CIfaxAuthentication) As Boolean
            With objInfo
                ' Each check is an ordinal, case-sensitive String.Equals. A Nothing field on this
                ' instance raises NullReferenceException, while a Nothing field on objInfo just
                ' gives False.
                If Not Type.Equals(.Type) Then Return False
                If Not Interval.Equals(.Interval) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not Realm.Equals(.Realm) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Pairs a True/False text flag with three child capability objects, each created at
    ''' construction so a new instance starts with no Nothing children.
    ''' </summary>
    Public Class CIfaxModeCapability
        ''' <summary>
        ''' Starts as the text False so that IsIfaxCapability can parse it with CBool.
        ''' </summary>
        Private myIfaxCapability As String = "False"
        Private myResolutionCapability As CResolutionCapability = New CResolutionCapability()
        Private myPaperCapability As CPaperCapability = New CPaperCapability()
        Private myCompression As CCompression = New CCompression()

        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal Value As String)
                myIfaxCapability = Value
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

        Public Function Copy() As CIfaxModeCapability
            Dim objValue As CIfaxModeCapability = New CIfaxModeCapability()
            With objValue
                .IfaxCapability = IfaxCapability
                ' The new instance's freshly constructed children are replaced by whatever each
                ' child's Copy returns.
                .ResolutionCapability = ResolutionCapability.Copy
                .PaperCapability = PaperCapability.Copy
                .Compression = Compression.Copy
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CIfaxModeCapability) As Boolean
            With objInfo
                If Not IfaxCapability.Equals(.IfaxCapability) Then Return False
                ' Child comparisons are handed to each child type's Equals. If a child property on
                ' this instance was set to Nothing, the call raises NullReferenceException.
                If Not ResolutionCapability.Equals(.ResolutionCapability) Then Return False
                If Not PaperCapability.Equals(.PaperCapability) Then Return False
                If Not Compression.Equals(.Compression) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps the Boolean view out of XML, so only the IfaxCapability text is
        ''' serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                ' CBool accepts True or False in any letter case, or a number where 0 is False and
                ' any other number is True. Text such as On, or an empty string, raises
                ' InvalidCastException.
                Return CBool(myIfaxCapability)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields True or False, which the getter can always parse back.
                myIfaxCapability = CStr(Value)
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Six free-text fields that all start empty; ForwardOn and ShortenOn are kept as plain strings
    ''' with no Boolean wrapper in this class.
    ''' </summary>
    Public Class CIfaxPermanentAddress
        Private myMailAddress As String = ""
        Private myBoxNo As String = ""
        Private myPassword As String = ""
        Private myForwardOn As String = ""
        Private myShortenOn As String = ""
        Private myForwardTo As String = ""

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
        ''' Copies all six strings into a new instance.
        ''' </summary>
        Public Function Copy() As CIfaxPermanentAddress
            Dim objValue As CIfaxPermanentAddress = New CIfaxPermanentAddress()
            With objValue
                .MailAddress = MailAddress
                .BoxNo = BoxNo
                .Password = Password
                .ForwardOn = ForwardOn
                .ShortenOn = ShortenOn
                .ForwardTo = ForwardTo
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CIfaxPermanentAddress) As Boolean
            With objInfo
                ' Fields are compared in declaration order and the first difference returns False.
                ' A Nothing field on this instance raises NullReferenceException, while Nothing on
                ' objInfo gives False.
                If Not MailAddress.Equals(.MailAddress) Then Return False
                If Not BoxNo.Equals(.BoxNo) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not ForwardOn.Equals(.ForwardOn) Then Return False
                If Not ShortenOn.Equals(.ShortenOn) Then Return False
                If Not ForwardTo.Equals(.ForwardTo) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Six print flags kept as True/False text, each with an XmlIgnore Boolean wrapper that reads
    ''' through CBool and writes through CStr.
    ''' </summary>
    Public Class CIfaxPermanentReport

        ''' <summary>
        ''' CStr(True) yields the text True, so every flag starts True except DsnMessagePrint, which
        ''' starts False.
        ''' </summary>
        Private myMdnMessagePrint As String = CStr(True)
        Private myDsnMessagePrint As String = CStr(False)
        Private myMailBodyPrint As String = CStr(True)
        Private myErrorMailPrint As String = CStr(True)
        Private mySendErrorReportPrint As String = CStr(True)
        Private myReceiveErrorReportPrint As String = CStr(True)

        Public Property MdnMessagePrint() As String
            Get
                Return myMdnMessagePrint
            End Get
            Set(ByVal Value As String)
                myMdnMessagePrint = Value
            End Set
        End Property
        Public Property DsnMessagePrint() As String
            Get
                Return myDsnMessagePrint
            End Get
            Set(ByVal Value As String)
                myDsnMessagePrint = Value
            End Set
        End Property
        Public Property MailBodyPrint() As String
            Get
                Return myMailBodyPrint
            End Get
            Set(ByVal Value As String)
                myMailBodyPrint = Value
            End Set
        End Property
        Public Property ErrorMailPrint() As String
            Get
                Return myErrorMailPrint
            End Get
            Set(ByVal Value As String)
                myErrorMailPrint = Value
            End Set
        End Property
        Public Property SendErrorReportPrint() As String
            Get
                Return mySendErrorReportPrint
            End Get
            Set(ByVal Value As String)
                mySendErrorReportPrint = Value
            End Set
        End Property
        Public Property ReceiveErrorReportPrint() As String
            Get
                Return myReceiveErrorReportPrint
            End Get
            Set(ByVal Value As String)
                myReceiveErrorReportPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the six texts as stored, without normalizing their letter case.
        ''' </summary>
        Public Function Copy() As CIfaxPermanentReport
            Dim objValue As CIfaxPermanentReport = New CIfaxPermanentReport()
            With objValue
                .MdnMessagePrint = MdnMessagePrint
                .DsnMessagePrint = DsnMessagePrint
                .MailBodyPrint = MailBodyPrint
                .ErrorMailPrint = ErrorMailPrint
                .SendErrorReportPrint = SendErrorReportPrint
                .ReceiveErrorReportPrint = ReceiveErrorReportPrint
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CIfaxPermanentReport) As Boolean
            With objInfo
                ' Textual comparison: True and true parse to the same Boolean through the wrappers
                ' but compare unequal here.
                If Not MdnMessagePrint.Equals(.MdnMessagePrint) Then Return False
                If Not DsnMessagePrint.Equals(.DsnMessagePrint) Then Return False
                If Not MailBodyPrint.Equals(.MailBodyPrint) Then Return False
                If Not ErrorMailPrint.Equals(.ErrorMailPrint) Then Return False
                If Not SendErrorReportPrint.Equals(.SendErrorReportPrint) Then Return False
                If Not ReceiveErrorReportPrint.Equals(.ReceiveErrorReportPrint) Then Return False
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnMessagePrint() As Boolean
            Get
                ' Raises InvalidCastException when CBool cannot read the text, such as On. Numeric
                ' text reads as a number, so 0 gives False and 1 gives True.
                Return CBool(myMdnMessagePrint)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes True or False, restoring a form the getter can always parse.
                myMdnMessagePrint = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnMessagePrint() As Boolean
            Get
                Return CBool(myDsnMessagePrint)
            End Get
            Set(ByVal Value As Boolean)
                myDsnMessagePrint = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMailBodyPrint() As Boolean
            Get
                Return CBool(myMailBodyPrint)
            End Get
            Set(ByVal Value As Boolean)
                myMailBodyPrint = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' The wrapper name IsErrorMailPrintt is as declared; it reads and writes ErrorMailPrint
        ''' with the same CBool and CStr rules as the others.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsErrorMailPrintt() As Boolean
            Get
                Return CBool(myErrorMailPrint)
            End Get
            Set(ByVal Value As Boolean)
                myErrorMailPrint = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSendErrorReportPrint() As Boolean
            Get
                Return CBool(mySendErrorReportPrint)
            End Get
            Set(ByVal Value As Boolean)
                mySendErrorReportPrint = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsReceiveErrorReportPrint() As Boolean
            Get
                Return CBool(myReceiveErrorReportPrint)
            End Get
            Set(ByVal Value As Boolean)
                myReceiveErrorReportPrint = CStr(Value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Print and font settings as text, with public constants naming the expected values. The
    ''' setters accept any text, and the two Boolean wrappers repair empty values when read.
    ''' </summary>
    Public Class CInformation
        Private myTti As String = "Outside"
        ''' <summary>
        ''' Initialized from a constant declared further down; constants are compile-time values, so
        ''' their position does not matter.
        ''' </summary>
        Private myFontHeight As String = FontHeight_Normal
        Private myPrintReceiversName As String = "Off"
        Private myRti As String = "Off"

        ''' <summary>
        ''' Tti and Rti share the same three spellings, and Tti_Off, Rti_Off and COMMON_OFF are all
        ''' the text Off.
        ''' </summary>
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
                Return myTti
            End Get
            Set(ByVal Value As String)
                myTti = Value
            End Set
        End Property
        Public Property FontHeight() As String
            Get
                Return myFontHeight
            End Get
            Set(ByVal Value As String)
                myFontHeight = Value
            End Set
        End Property
        Public Property PrintReceiversName() As String
            Get
                Return myPrintReceiversName
            End Get
            Set(ByVal Value As String)
                myPrintReceiversName = Value
            End Set
        End Property
        Public Property Rti() As String
            Get
                Return myRti
            End Get
            Set(ByVal Value As String)
                myRti = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the four stored strings, so any value the getters repaired is copied in its
        ''' repaired form.
        ''' </summary>
        Public Function Copy() As CInformation
            Dim objValue As CInformation = New CInformation()
            With objValue
                .Tti = Tti
                .FontHeight = FontHeight
                .PrintReceiversName = PrintReceiversName
                .Rti = Rti
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInformation) As Boolean
            With objInfo
                ' Compares raw text in declaration order; objInfo and this instance's fields must
                ' not be Nothing.
                If Not Tti.Equals(.Tti) Then Return False
                If Not FontHeight.Equals(.FontHeight) Then Return False
                If Not PrintReceiversName.Equals(.PrintReceiversName) Then Return False
                If Not Rti.Equals(.Rti) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of FontHeight, hidden from XML so only the text form is serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFontHeightHalf() As Boolean
            Get
                ' Reading repairs Nothing or empty text by storing Normal, so this getter has a
                ' side effect. Example: an instance with empty FontHeight returns Normal from
                ' FontHeight after one read, and no longer Equals a copy taken before that read.
                If myFontHeight Is Nothing OrElse myFontHeight.Length = 0 Then myFontHeight = FontHeight_Normal
                ' Only the text Half gives True; Normal or any other text gives False.
                If myFontHeight = FontHeight_Half Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes Half for True and Normal for False, the two constants the getter knows.
                If value Then
                    myFontHeight = FontHeight_Half
                Else
                    myFontHeight = FontHeight_Normal
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintReceiversName() As Boolean
            Get
                ' Same repair as above, storing Off, which is the COMMON_OFF text.
                If myPrintReceiversName Is Nothing OrElse myPrintReceiversName.Length = 0 Then myPrintReceiversName = "Off"
                ' Only On gives True; Off or any other text gives False.
                If myPrintReceiversName = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPrintReceiversName = COMMON_ON
                Else
                    myPrintReceiversName = "Off"
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Three text settings that start empty and have no Boolean wrappers. The first is exposed as
    ''' CopyInfo, while the name Copy belongs to the cloning method.
    ''' </summary>
    Public Class CInitialMode

        Private myCopy As String = ""
        Private myScan As String = ""
        Private myFax As String = ""

        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property

        Public Function Copy() As CInitialMode
            Dim objValue As CInitialMode = New CInitialMode()
            With objValue
                .CopyInfo = CopyInfo
                .Scan = Scan
                .Fax = Fax
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInitialMode) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison of each text in turn; objInfo must not be
                ' Nothing.
                If Not CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Scan.Equals(.Scan) Then Return False
                If Not Fax.Equals(.Fax) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds one profile identifier as text, empty by default, with matching Copy and Equals.
    ''' </summary>
    Public Class CInputGraphicProfile

        Private myProfileID As String = ""

        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Function Copy() As CInputGraphicProfile
            Dim objValue As CInputGraphicProfile = New CInputGraphicProfile()
            With objValue
                .ProfileID = ProfileID
            End With
            Return objValue
        End Function
        ''' <summary>
        ''' Equal when the ProfileID strings match exactly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInputGraphicProfile) As Boolean
            With objInfo
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Same shape as CInputGraphicProfile: one ProfileID text, empty by default; the class name
    ''' CInputPhototProfile is used as declared.
    ''' </summary>
    Public Class CInputPhototProfile
        Private myProfileID As String = ""
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property
        Public Function Copy() As CInputPhototProfile
            Dim objValue As CInputPhototProfile = New CInputPhototProfile()
            With objValue
                .ProfileID = ProfileID
            End With
            Return objValue
        End Function
        Public Function Equals(ByVal objInfo As CInputPhototProfile) As Boolean
            With objInfo
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Groups one text, one photo and one graphic profile, each created empty at construction. The
    ''' three properties are never Nothing unless a caller sets them so.
    ''' </summary>
    Public Class CInputProfile
        Private myInputTextProfile As CInputTextProfile = New CInputTextProfile
        Private myInputPhotoProfile As CInputPhototProfile = New CInputPhototProfile
        Private myInputGraphicProfile As CInputGraphicProfile = New CInputGraphicProfile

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

        Public Function Copy() As CInputProfile
            Dim objValue As CInputProfile = New CInputProfile()
            With objValue
                ' Each child is replaced with its own Copy, so the clone shares no child object
                ' with the source and editing one ProfileID does not change the other.
                .InputTextProfile = InputTextProfile.Copy
                .InputPhotoProfile = InputPhotoProfile.Copy
                .InputGraphicProfile = InputGraphicProfile.Copy
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInputProfile) As Boolean
            With objInfo
                ' Delegates to each child's Equals, which compares ProfileID text; the first
                ' differing child returns False.
                If Not InputTextProfile.Equals(.InputTextProfile) Then Return False
                If Not InputPhotoProfile.Equals(.InputPhotoProfile) Then Return False
                If Not InputGraphicProfile.Equals(.InputGraphicProfile) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' One ProfileID text, empty by default; used as InputTextProfile inside CInputProfile.
    ''' </summary>
    Public Class CInputTextProfile

        Private myProfileID As String = ""

        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Function Copy() As CInputTextProfile
            Dim objValue As CInputTextProfile = New CInputTextProfile()
            With objValue
                .ProfileID = ProfileID
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInputTextProfile) As Boolean
            With objInfo
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Two text flags that start empty, with no Boolean wrappers; Copy and Equals work on the raw
    ''' text.
    ''' </summary>
    Public Class CInspectLog

        Private myEnable As String = ""
        Private myOverWrite As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        Public Function Copy() As CInspectLog
            Dim objValue As CInspectLog = New CInspectLog()
            With objValue
                .Enable = Enable
                .OverWrite = OverWrite
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInspectLog) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not OverWrite.Equals(.OverWrite) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Two text choices with defaults NecMode and Disable taken from the constants below; the
    ''' setters do not limit values to those constants.
    ''' </summary>
    Public Class CIPAddressFax
        Private myCompatibleSetting As String = CompatibleSetting_NecMode
        Private myColorPermission As String = ColorPermission_Disable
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
        Public Function Copy() As CIPAddressFax
            Dim objValue As CIPAddressFax = New CIPAddressFax()
            With objValue
                .CompatibleSetting = CompatibleSetting
                .ColorPermission = ColorPermission
            End With
            Return objValue
        End Function
        ''' <summary>
        ''' Compares both texts exactly; an instance that kept its defaults equals another default
        ''' instance.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPAddressFax) As Boolean
            With objInfo
                If Not CompatibleSetting.Equals(.CompatibleSetting) Then Return False
                If Not ColorPermission.Equals(.ColorPermission) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Learning options: two On/Off flags that start Off, a level kept as text starting at 1, and a
    ''' timer collection created for each instance.
    ''' </summary>
    Public Class CLearningSetting
        Private myEnable As String = CONST_OFF
        Private myAutoAdjustmentLevel As String = "1"
        ''' <summary>
        ''' A new collection for each instance, so two settings objects never start out sharing one
        ''' list.
        ''' </summary>
        Private myLearningTimerList As New CLearningTimerListCollection
        Private myUsageDataClear As String = CONST_OFF

        Public Const CONST_ON As String = "On"
        Public Const CONST_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property AutoAdjustmentLevel() As String
            Get
                Return myAutoAdjustmentLevel
            End Get
            Set(ByVal Value As String)
                myAutoAdjustmentLevel = Value
            End Set
        End Property

        Public Property LearningTimerList() As CLearningTimerListCollection
            Get
                Return myLearningTimerList
            End Get
            Set(ByVal Value As CLearningTimerListCollection)
                myLearningTimerList = Value
            End Set
        End Property

        Public Property UsageDataClear() As String
            Get
                Return myUsageDataClear
            End Get
            Set(ByVal Value As String)
                myUsageDataClear = Value
            End Set
        End Property

        Public Function Copy() As CLearningSetting
            Dim objValue As CLearningSetting = New CLearningSetting()
            With objValue
                .Enable = Enable
                .AutoAdjustmentLevel = AutoAdjustmentLevel
                ' Assigns the collection's own Copy result in place of the empty collection the
                ' new instance built at construction.
                .LearningTimerList = Me.LearningTimerList.Copy
                .UsageDataClear = UsageDataClear
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CLearningSetting) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not AutoAdjustmentLevel.Equals(.AutoAdjustmentLevel) Then Return False
                ' Collection comparison is delegated to its Equals; if LearningTimerList was set
                ' to Nothing on this instance, the call raises NullReferenceException.
                If Not LearningTimerList.Equals(.LearningTimerList) Then Return False
                If Not UsageDataClear.Equals(.UsageDataClear) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, hidden from XML so only the On/Off text is serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Unlike CHoldBoxJob, Nothing or empty text is rewritten to Off here, so reading
                ' IsEnable can change what Enable returns and what Equals compares.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = CONST_OFF
                End If
                ' Only On gives True; after the repair above the field is never Nothing, so this
                ' Equals call cannot raise.
                If myEnable.Equals(CONST_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only On or Off.
                If value Then
                    myEnable = CONST_ON
                Else
                    myEnable = CONST_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUsageDataClear() As Boolean
            Get
                ' Same repair for UsageDataClear: Nothing or empty becomes Off before the test.
                If String.IsNullOrEmpty(myUsageDataClear) Then
                    myUsageDataClear = CONST_OFF
                End If
                If myUsageDataClear.Equals(CONST_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores On for True and Off for False.
                If value Then
                    myUsageDataClear = CONST_ON
                Else
                    myUsageDataClear = CONST_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
