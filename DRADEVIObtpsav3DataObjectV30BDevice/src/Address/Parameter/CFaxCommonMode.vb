Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Fax Common Mode class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFaxCommonMode

        ''' <summary>
        ''' Fax Capability
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxCapability As String

        ''' <summary>
        ''' Comm. Line
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommLine As CCommLine

        ''' <summary>
        ''' Overseas
        ''' </summary>
        ''' <remarks></remarks>
        Private myOverseas As String

        ''' <summary>
        ''' Ecm
        ''' </summary>
        ''' <remarks></remarks>
        Private myEcm As String

        ''' <summary>
        ''' V34 Modem
        ''' </summary>
        ''' <remarks></remarks>
        Private myV34Modem As String

        ''' <summary>
        ''' Internal Outside
        ''' </summary>
        ''' <remarks></remarks>
        Private myInOutSide As CInOutSide

        ''' <summary>
        ''' Number Of Original
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfOriginal As String

        ''' <summary>
        ''' Check
        ''' </summary>
        ''' <remarks></remarks>
        Private myCheck As String

        ''' <summary>
        ''' Get and set Fax Capability
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxCapability() As String
            Get
                ' Every flag in this class is a string, "True" or "False", so the XML keeps it as
                ' text. Code that needs a Boolean uses the XmlIgnore'd Is... properties further
                ' down, which convert on each access.
                Return myFaxCapability
            End Get

            Set(ByVal Value As String)
                ' Takes any string, but IsFaxCapability reads it back through CType to Boolean. An
                ' empty string stored here makes that getter throw InvalidCastException.
                myFaxCapability = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Comm. Line
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommLine() As CCommLine
            Get
                Return myCommLine
            End Get

            Set(ByVal Value As CCommLine)
                myCommLine = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Overseas
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Overseas() As String
            Get
                Return myOverseas
            End Get

            Set(ByVal Value As String)
                myOverseas = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Ecm
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ecm() As String
            Get
                Return myEcm
            End Get

            Set(ByVal Value As String)
                myEcm = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set V34 Modem
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property V34Modem() As String
            Get
                Return myV34Modem
            End Get

            Set(ByVal Value As String)
                myV34Modem = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Internal Outside
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InOutSide() As CInOutSide
            Get
                Return myInOutSide
            End Get

            Set(ByVal Value As CInOutSide)
                myInOutSide = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Number Of Original
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfOriginal() As String
            Get
                Return myNumberOfOriginal
            End Get

            Set(ByVal Value As String)
                myNumberOfOriginal = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Check
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Check() As String
            Get
                Return myCheck
            End Get

            Set(ByVal Value As String)
                myCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myFaxCapability = False
            ' CommLine and InOutSide are created once here. SetDefault resets them in place, so it
            ' depends on neither having been replaced with Nothing.
            myCommLine = New CCommLine()
            ' The Boolean literals are stored as the strings "False" and "True" by implicit
            ' conversion. That text is what the XML carries and what the Is... properties parse
            ' back.
            myOverseas = False
            ' Ecm starts as "True" while the other flags start as "False", so IsEcmOFF reads False
            ' on a new object.
            myEcm = True
            myV34Modem = False
            myInOutSide = New CInOutSide()
            ' NumberOfOriginal starts empty and has no Boolean view. Equals compares it exactly,
            ' not upper-cased.
            myNumberOfOriginal = ""
            myCheck = False
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxCommonMode

            ' Instantiate CFaxCommonMode
            Dim objFaxCommonMode As New CFaxCommonMode

            ' Set processing target
            With objFaxCommonMode

                ' Copy each elements
                .FaxCapability = Me.FaxCapability
                ' CommLine and InOutSide go through their own Copy. If either was set to Nothing,
                ' this throws NullReferenceException.
                .CommLine = Me.CommLine.Copy
                .Overseas = Me.Overseas
                .Ecm = Me.Ecm
                .V34Modem = Me.V34Modem
                .InOutSide = Me.InOutSide.Copy
                .NumberOfOriginal = Me.NumberOfOriginal
                .Check = Me.Check
            End With

            ' Return Value
            Return objFaxCommonMode
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxCommonMode) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.FaxCapability.ToUpper.Equals((.FaxCapability.ToUpper)) Then Return False
                ' The flag fields are compared after ToUpper, so "true" and "True" count as equal,
                ' matching how CType reads them back.
                If Not Me.CommLine.Equals(.CommLine) Then Return False
                If Not Me.Overseas.ToUpper.Equals((.Overseas.ToUpper)) Then Return False
                If Not Me.Ecm.ToUpper.Equals((.Ecm.ToUpper)) Then Return False
                If Not Me.V34Modem.ToUpper.Equals((.V34Modem.ToUpper)) Then Return False
                If Not Me.InOutSide.Equals(.InOutSide) Then Return False
                If Not Me.NumberOfOriginal.Equals((.NumberOfOriginal)) Then Return False
                ' ToUpper is called on both sides, so a Nothing flag on either object throws
                ' NullReferenceException instead of returning False.
                If Not Me.Check.ToUpper.Equals((.Check.ToUpper)) Then Return False

            End With

            ' No difference is found
            Return True
        End Function


        ''' <summary>
        '''  Get and set IsFaxCapability
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsFaxCapability() As Boolean
            Get
                ' "True" and "False" convert in any case. An empty string throws
                ' InvalidCastException.
                Return CType(myFaxCapability, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back "True" or "False", so the serialized FaxCapability text follows this
                ' property.
                myFaxCapability = CType(Value, String)
            End Set
        End Property


        ''' <summary>
        '''  Get and set IsOverseas
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsOverseas() As Boolean
            Get
                Return CType(myOverseas, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOverseas = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsEcmOFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEcmOFF() As Boolean
            Get
                ' This view is inverted: IsEcmOFF is True when the Ecm text reads False. The
                ' default Ecm of "True" therefore gives False here.
                Return Not CType(myEcm, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the negation; for example, setting IsEcmOFF to True writes "False" into
                ' Ecm.
                myEcm = CType(Not Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsV34ModemOFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsV34ModemOFF() As Boolean
            Get
                ' Same inversion as IsEcmOFF. The default V34Modem of "False" reads as
                ' IsV34ModemOFF True.
                Return Not CType(myV34Modem, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myV34Modem = CType(Not Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsCheck
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsCheck() As Boolean
            Get
                ' Like the other views, this throws InvalidCastException when Check is empty or is
                ' not Boolean text.
                Return CType(myCheck, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myCheck = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            'FaxCapability is the default value
            myFaxCapability = False

            ' As CommLine is just class do initialization
            myCommLine.SetDefault()

            'Overseas is the default value
            myOverseas = False

            'Ecm is the default value
            myEcm = True

            'V34Modem is the default value
            myV34Modem = False

            ' As InOutSide is just class do initialization
            myInOutSide.SetDefault()

            'NumberOfOriginal is the default value
            myNumberOfOriginal = ""

            'Check is the default value
            myCheck = False

        End Sub

    End Class
End Namespace
