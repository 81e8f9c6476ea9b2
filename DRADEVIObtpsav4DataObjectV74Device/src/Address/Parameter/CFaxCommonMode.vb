' Collects fax options: flags kept as the strings "True" or "False", a number-of-originals text,
' and two nested objects, CCommLine and CInOutSide. Each flag has a string property for XML plus
' an XmlIgnore Boolean wrapper that converts with CBool and CStr. IsEcmOFF and IsV34ModemOFF
' invert the stored value. Copy and SetDefault reach into the nested objects through their own
' Copy and SetDefault. Equals compares flags case-insensitively but NumberOfOriginal exactly.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CFaxCommonMode
        Private myFaxCapability As String             ' FaxCapability
        Private myCommLine As CCommLine               ' CommLine
        Private myOverseas As String             ' Overseas
        Private myEcm As String               ' Ecm
        Private myV34Modem As String               ' V34Modem
        Private myInOutSide As CInOutSide                ' InOutSide
        Private myNumberOfOriginal As String             ' NumberOfOriginal
        Private myCheck As String               ' Check

        ''' <summary>
        ''' Flags are stored as CStr(False) or CStr(True), that is "False" or "True". Ecm starts on,
        ''' every other flag starts off, and NumberOfOriginal starts empty.
        ''' </summary>
        Public Sub New()
            myFaxCapability = CStr(False)
            myCommLine = New CCommLine()
            myOverseas = CStr(False)
            myEcm = CStr(True)
            myV34Modem = CStr(False)
            myInOutSide = New CInOutSide()
            myNumberOfOriginal = ""
            myCheck = CStr(False)
        End Sub

        Public Function Copy() As CFaxCommonMode
            Dim cInfo As New CFaxCommonMode

            With cInfo
                .FaxCapability = FaxCapability             ' FaxCapability
                ' CommLine and InOutSide receive the objects returned by their own Copy methods
                ' instead of this instance's references.
                .CommLine = CommLine.Copy()               ' CommLine
                .Overseas = Overseas            ' Overseas
                .Ecm = Ecm              ' Ecm
                .V34Modem = V34Modem                       ' V34Modem
                .InOutSide = InOutSide.Copy()              ' InOutSide
                .NumberOfOriginal = NumberOfOriginal       ' NumberOfOriginal
                .Check = Check                             ' Check
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' objInfo and every field on both sides must be non-Nothing, because ToUpper or Equals on
        ''' a Nothing field throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxCommonMode) As Boolean
            With objInfo
                ' Flag strings are upper-cased before comparing: "false" and "False" both become
                ' "FALSE", so a lower-case value still equals one written by CStr.
                If (FaxCapability.ToUpper().Equals(.FaxCapability.ToUpper()) = False) Then        ' FaxCapability
                    Return False
                ElseIf (CommLine.Equals(.CommLine) = False) Then           ' CommLine
                    Return False
                ElseIf (Overseas.ToUpper().Equals(.Overseas.ToUpper()) = False) Then                 ' Overseas
                    Return False
                ElseIf (Ecm.ToUpper().Equals(.Ecm.ToUpper()) = False) Then                    ' Ecm
                    Return False
                ElseIf (V34Modem.ToUpper().Equals(.V34Modem.ToUpper()) = False) Then                      ' V34Modem
                    Return False
                ElseIf (InOutSide.Equals(.InOutSide) = False) Then                     ' InOutSide
                    Return False
                ElseIf (NumberOfOriginal.Equals(.NumberOfOriginal) = False) Then     ' NumberOfOriginal
                    Return False
                ElseIf (Check.ToUpper().Equals(.Check.ToUpper()) = False) Then                     ' Check
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

#Region "プロパティ"

        Public Property FaxCapability() As String
            Get
                Return myFaxCapability
            End Get
            Set(ByVal value As String)
                myFaxCapability = value
            End Set
        End Property

        Public Property CommLine() As CCommLine
            Get
                Return myCommLine
            End Get
            Set(ByVal value As CCommLine)
                myCommLine = value
            End Set
        End Property

        Public Property Overseas() As String
            Get
                Return myOverseas
            End Get
            Set(ByVal value As String)
                myOverseas = value
            End Set
        End Property

        Public Property Ecm() As String
            Get
                Return myEcm
            End Get
            Set(ByVal value As String)
                myEcm = value
            End Set
        End Property

        Public Property V34Modem() As String
            Get
                Return myV34Modem
            End Get
            Set(ByVal value As String)
                myV34Modem = value
            End Set
        End Property

        Public Property InOutSide() As CInOutSide
            Get
                Return myInOutSide
            End Get
            Set(ByVal value As CInOutSide)
                myInOutSide = value
            End Set
        End Property

        Public Property NumberOfOriginal() As String
            Get
                Return myNumberOfOriginal
            End Get
            Set(ByVal value As String)
                myNumberOfOriginal = value
            End Set
        End Property

        Public Property Check() As String
            Get
                Return myCheck
            End Get
            Set(ByVal value As String)
                myCheck = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the Boolean wrappers out of the XML, so each flag is written only once,
        ''' through its string property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxCapability() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, but an empty or otherwise
                ' unconvertible string throws InvalidCastException.
                Return CBool(myFaxCapability)
            End Get
            Set(ByVal value As Boolean)
                ' Stores CStr(value), "True" or "False", the same form the constructor uses.
                myFaxCapability = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverseas() As Boolean
            Get
                Return CBool(myOverseas)
            End Get
            Set(ByVal value As Boolean)
                myOverseas = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Reports the inverse of Ecm: a stored "True" reads as False here, and setting IsEcmOFF to
        ''' True stores CStr(Not True), which is "False".
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEcmOFF() As Boolean
            Get
                Return Not CBool(myEcm)
            End Get
            Set(ByVal value As Boolean)
                myEcm = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Inverted like IsEcmOFF: with the default V34Modem of "False", IsV34ModemOFF returns
        ''' True.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsV34ModemOFF() As Boolean
            Get
                Return Not CBool(myV34Modem)
            End Get
            Set(ByVal value As Boolean)
                myV34Modem = CStr(Not value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsCheck() As Boolean
            Get
                Return CBool(myCheck)
            End Get
            Set(ByVal value As Boolean)
                myCheck = CStr(value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Resets the same values the constructor sets, but calls SetDefault on the existing
        ''' CommLine and InOutSide objects instead of replacing them. Both must be non-Nothing, and
        ''' any code holding those objects sees the reset.
        ''' </summary>
        Public Sub SetDefault()
            myFaxCapability = CStr(False)
            myCommLine.SetDefault()
            myOverseas = CStr(False)
            myEcm = CStr(True)
            myV34Modem = CStr(False)
            myInOutSide.SetDefault()
            myNumberOfOriginal = ""
            myCheck = CStr(False)
        End Sub
    End Class

End Namespace
