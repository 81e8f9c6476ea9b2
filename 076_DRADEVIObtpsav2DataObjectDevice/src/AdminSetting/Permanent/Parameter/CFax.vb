' Holds the multi-line fax settings as a small tree of XML-serializable objects.
' CMultiLinesSetting owns one CMultiLinesCircuitParameter, one CMultiLinesFunction and one
' CMultiLinesLineSetting. The circuit parameter in turn owns a CMultiLinesCircuitMonitorSound.
' Every value is stored as a string. Copy walks the tree top-down, and each parent calls its
' children's Copy, so the result is a fully independent copy. Equals walks the same tree in the
' same order and stops at the first field whose strings differ. Each constructor fills every field
' and child, so a freshly built tree can be copied or compared straight away.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' XmlSerializer uses this attribute to place the type in the given XML namespace. Every class
    ''' in this file uses the same namespace string, so their elements serialize and deserialize
    ''' together.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesLineSetting

        '-----------------------------------------------------------
        ' Public constant for Line2Setting 
        '-----------------------------------------------------------
        Public Const Line2Setting_TxRx As String = "TxRx"
        ''' <summary>
        ''' These three constants are the intended values of Line2Setting, and the constructor uses
        ''' TxRx as the default. The setter does not check against them, so any string is stored
        ''' unchanged, including Nothing or differently cased text.
        ''' </summary>
        Public Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
        Public Const Line2Setting_SendOnly As String = "SendOnly"
        '-----------------------------------------------------------

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myLine2Setting As String

#Region "Public Property"

        Public Property Line2Setting() As String
            Get
                Return myLine2Setting
            End Get
            Set(ByVal value As String)
                myLine2Setting = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myLine2Setting = Line2Setting_TxRx

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied MultiLinesLineSetting object</returns>
        Public Function Copy() As CMultiLinesLineSetting

            ' The new object already holds the default TxRx, and that value is overwritten with
            ' this instance's value. Strings are immutable, so sharing the same string reference
            ' still gives an independent copy.
            Dim objResult As New CMultiLinesLineSetting()
            With objResult
                .Line2Setting = Line2Setting
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean

            With objInfo
                ' String.Equals is an ordinal, case-sensitive comparison, so "TxRx" against "txrx"
                ' gives False. This instance's Line2Setting must not be Nothing, because Equals is
                ' called on it. objInfo must not be Nothing either, because reading .Line2Setting
                ' would throw a NullReferenceException.
                If Line2Setting.Equals(.Line2Setting) = False Then Return False

                ' This line is reached only when the single stored field matches.
                Return True
            End With

        End Function
#End Region
    End Class

    ''' <summary>
    ''' Three independent string settings. All of them start empty and take part in Copy and Equals
    ''' in declaration order.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesFunction

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myPcFaxSetting As String
        ''' <summary>
        ''' NumberDisplay and NameDisplay are free text with no validation. Their only uses in this
        ''' file are the property, Copy and Equals.
        ''' </summary>
        Private myNumberDisplay As String
        Private myNameDisplay As String

#Region "Public Property"

        Public Property PcFaxSetting() As String
            Get
                Return myPcFaxSetting
            End Get
            Set(ByVal value As String)
                myPcFaxSetting = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access NumberDisplay
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access NameDisplay
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal value As String)
                myNameDisplay = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myPcFaxSetting = ""
            ' Starting every field as an empty string rather than Nothing matters here. Equals
            ' calls String.Equals on each of its own fields, so a field left as Nothing would
            ' throw there.
            myNumberDisplay = ""
            myNameDisplay = ""

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied MultiLinesFunction object</returns>
        Public Function Copy() As CMultiLinesFunction

            ' Each of the three strings is assigned by reference. That is enough for independence,
            ' because strings cannot change in place.
            Dim objResult As New CMultiLinesFunction()
            With objResult
                .PcFaxSetting = PcFaxSetting
                .NumberDisplay = NumberDisplay
                .NameDisplay = NameDisplay
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean

            With objInfo
                ' The fields are checked in a fixed order: PcFaxSetting, then NumberDisplay, then
                ' NameDisplay. For example, if the PcFaxSetting values match but the NumberDisplay
                ' values are "1" and "", the method returns False at the second check and never
                ' looks at NameDisplay.
                If PcFaxSetting.Equals(.PcFaxSetting) = False Then Return False
                If NumberDisplay.Equals(.NumberDisplay) = False Then Return False
                If NameDisplay.Equals(.NameDisplay) = False Then Return False

                ' This line is reached only when all three strings match exactly, including their
                ' case.
                Return True
            End With

        End Function
#End Region
    End Class

    ''' <summary>
    ''' Stores one on/off flag as text in Enable, which is the property that is serialized. The
    ''' IsEnable property below offers the same value as a Boolean.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitMonitorSound

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myEnable As String

#Region "Public Property"

        ''' <summary>
        ''' This is the value written to XML. Whatever text deserialization puts here is kept as is,
        ''' for example "true" or "True", and it is compared literally by Equals.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' The constructor assigns the Boolean False to this String field. VB converts it
                ' to the text "False", so a new object reads IsEnable = False and CBool does not
                ' fail on it.
                myEnable = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myEnable = False

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied CircuitMonitorSound object</returns>
        Public Function Copy() As CMultiLinesCircuitMonitorSound

            ' The constructor's "False" default is replaced by this instance's Enable text.
            Dim objResult As New CMultiLinesCircuitMonitorSound()
            With objResult
                .Enable = Enable
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CMultiLinesCircuitMonitorSound) As Boolean

            With objInfo
                ' This is a literal text comparison, not a Boolean one. Enable values of "true"
                ' and "True" both give IsEnable = True, yet Equals returns False here.
                If Enable.Equals(.Enable) = False Then Return False

                Return True
            End With

        End Function
#End Region
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only Enable is serialized. The
        ''' getter parses the stored text with CBool. "True" and "False" parse in any case, and a
        ''' numeric string such as "1" gives True. Text such as "" or "on" makes CBool throw an
        ''' InvalidCastException.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr always writes "True" or "False". For example, setting IsEnable = True
                ' stores "True", so a copy made afterwards compares equal to another object set
                ' the same way.
                myEnable = CStr(value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Groups the dial type, the receive count and an owned monitor-sound object for one circuit.
    ''' Copy deep-copies the child, and Equals compares it through the child's own Equals.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitParameter

        '-----------------------------------------------------------
        ' Public constant for DialType 
        '-----------------------------------------------------------
        Public Const DialType_Pb As String = "Pb"
        ''' <summary>
        ''' These are the intended DialType values, and DialType_Pb is the constructor default. The
        ''' setter stores any string without checking it against them.
        ''' </summary>
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"
        '-----------------------------------------------------------
#Region " Enum "

#End Region

        ' Private variable declaration
        Private myDialType As String
        ''' <summary>
        ''' This is kept as text and never parsed in this file, so "3" and "03" compare as different
        ''' values. The default is an empty string.
        ''' </summary>
        Private myNumberOfReceive As String
        ''' <summary>
        ''' This parameter object owns the child, which the constructor creates. Copy and Equals
        ''' both call into it, so it must not be Nothing when either runs.
        ''' </summary>
        Private myCircuitMonitorSound As CMultiLinesCircuitMonitorSound

#Region "Public Property"

        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal value As String)
                myDialType = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access NumberOfReceive
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal value As String)
                myNumberOfReceive = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access CircuitMonitorSound
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property CircuitMonitorSound() As CMultiLinesCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal value As CMultiLinesCircuitMonitorSound)
                ' The setter accepts any instance, or Nothing. The object assigned here is then
                ' shared with the caller until Copy is used to detach it.
                myCircuitMonitorSound = value
            End Set
        End Property
        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myDialType = DialType_Pb
            myNumberOfReceive = ""
            ' The child is created here so that a default-constructed parameter can be copied and
            ' compared without a null check.
            myCircuitMonitorSound = New CMultiLinesCircuitMonitorSound()
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied CircuitParameter object</returns>
        Public Function Copy() As CMultiLinesCircuitParameter

            ' The new object's own default child is replaced on the Copy line below by a copy of
            ' this instance's child.
            Dim objResult As New CMultiLinesCircuitParameter()
            With objResult
                .DialType = DialType
                .NumberOfReceive = NumberOfReceive
                ' Calling the child's Copy gives the result its own sound object. Assigning
                ' CircuitMonitorSound directly would share one instance, so setting IsEnable on
                ' the copy would also change the original.
                .CircuitMonitorSound = CircuitMonitorSound.Copy
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean

            With objInfo
                If DialType.Equals(.DialType) = False Then Return False
                If NumberOfReceive.Equals(.NumberOfReceive) = False Then Return False
                ' This delegates to CMultiLinesCircuitMonitorSound.Equals, which compares the
                ' Enable text. It runs only after DialType and NumberOfReceive have already
                ' matched.
                If CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then Return False
                Return True
            End With

        End Function
#End Region
    End Class

    ''' <summary>
    ''' The root of the multi-line settings tree. It owns one of each child type, and Copy and
    ''' Equals fan out to those children.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesSetting

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myCircuitParameter As CMultiLinesCircuitParameter
        Private myMultiLinesFunction As CMultiLinesFunction
        Private myLineSetting As CMultiLinesLineSetting

#Region "Public Property"

        ''' <summary>
        ''' The children are exposed through read/write properties. Assigning one replaces the owned
        ''' child outright, so later Copy and Equals calls use the new object.
        ''' </summary>
        Public Property CircuitParameter() As CMultiLinesCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CMultiLinesCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access MultiLinesFunction
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property MultiLinesFunction() As CMultiLinesFunction
            Get
                Return myMultiLinesFunction
            End Get
            Set(ByVal value As CMultiLinesFunction)
                myMultiLinesFunction = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access LineSetting
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property LineSetting() As CMultiLinesLineSetting
            Get
                Return myLineSetting
            End Get
            Set(ByVal value As CMultiLinesLineSetting)
                myLineSetting = value
            End Set
        End Property
        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myCircuitParameter = New CMultiLinesCircuitParameter()
            myMultiLinesFunction = New CMultiLinesFunction()
            ' All three children are created here. This lets Copy and Equals run on a new root
            ' without any null checks.
            myLineSetting = New CMultiLinesLineSetting()
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied MultiLinesSetting object</returns>
        Public Function Copy() As CMultiLinesSetting

            Dim objResult As New CMultiLinesSetting()
            With objResult
                ' Each child's own Copy is called, so the result shares no mutable object with the
                ' source. For example, after copying, changing the copy's LineSetting.Line2Setting
                ' to "SendOnly" leaves the original at its value. The same holds for the sound
                ' object two levels down.
                .CircuitParameter = CircuitParameter.Copy()
                .MultiLinesFunction = MultiLinesFunction.Copy
                .LineSetting = LineSetting.Copy()
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean

            With objInfo
                ' The comparison goes depth-first in this order: CircuitParameter (DialType,
                ' NumberOfReceive, the Enable text), then MultiLinesFunction, then LineSetting.
                ' The first difference found anywhere ends the walk with False.
                If CircuitParameter.Equals(.CircuitParameter) = False Then Return False
                If MultiLinesFunction.Equals(.MultiLinesFunction) = False Then Return False
                If LineSetting.Equals(.LineSetting) = False Then Return False
                ' This line is reached only when every string in all three subtrees matches.
                Return True
            End With

        End Function
#End Region
    End Class

End Namespace
