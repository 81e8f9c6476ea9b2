#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' FaxConfiguration Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("FaxConfiguration")> _
    Public Class CFaxConfiguration

        ''' <summary>
        ''' Groups four fax settings objects. Each is created in the constructor, and SetDefault,
        ''' Copy and Equals call into it with no Nothing check, so the setters must not be given
        ''' Nothing.
        ''' </summary>
        Private myFaxCommonMode As CFaxCommonMode
        Private myFaxSendMode As CFaxSendMode
        ''' <summary>
        ''' The field and property are named IfaxMode but hold a CIfaxCapability. The XML element
        ''' takes the property name IfaxMode.
        ''' </summary>
        Private myIfaxMode As CIfaxCapability
        Private myNetworkFaxMode As CNetworkFaxMode

        ''' <summary>
        ''' FaxCommonMode 
        ''' </summary>
        ''' <value>myFaxCommonMode (CFaxCommonMode)</value>
        ''' <returns>myFaxCommonMode (CFaxCommonMode)</returns>
        ''' <remarks></remarks>
        Public Property FaxCommonMode() As CFaxCommonMode
            Get
                Return myFaxCommonMode
            End Get
            Set(ByVal Value As CFaxCommonMode)
                myFaxCommonMode = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxSendMode 
        ''' </summary>
        ''' <value>myFaxSendMode (CFaxSendMode)</value>
        ''' <returns>myFaxSendMode (CFaxSendMode)</returns>
        ''' <remarks></remarks>
        Public Property FaxSendMode() As CFaxSendMode
            Get
                Return myFaxSendMode
            End Get
            Set(ByVal Value As CFaxSendMode)
                myFaxSendMode = Value
            End Set
        End Property

        ''' <summary>
        ''' IfaxMode 
        ''' </summary>
        ''' <value>myIfaxMode (CIfaxCapability)</value>
        ''' <returns>myIfaxMode (CIfaxCapability)</returns>
        ''' <remarks></remarks>
        Public Property IfaxMode() As CIfaxCapability
            Get
                Return myIfaxMode
            End Get
            Set(ByVal Value As CIfaxCapability)
                myIfaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' NetworkFaxMode 
        ''' </summary>
        ''' <value>myNetworkFaxMode (CNetworkFaxMode)</value>
        ''' <returns>myNetworkFaxMode (CNetworkFaxMode)</returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxMode() As CNetworkFaxMode
            Get
                Return myNetworkFaxMode
            End Get
            Set(ByVal Value As CNetworkFaxMode)
                myNetworkFaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize values
            myFaxCommonMode = New CFaxCommonMode()
            myFaxSendMode = New CFaxSendMode()
            myIfaxMode = New CIfaxCapability()
            ' All four children exist from construction on. SetDefault resets them in place rather
            ' than replacing them, so references held by callers stay valid.
            myNetworkFaxMode = New CNetworkFaxMode()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxConfiguration

            ' Instantiate CFaxConfiguration
            Dim objFaxConfiguration As New CFaxConfiguration

            ' Set processing target
            With (objFaxConfiguration)

                ' Copy each elements
                .FaxCommonMode = Me.FaxCommonMode.Copy
                .FaxSendMode = Me.FaxSendMode.Copy
                .IfaxMode = Me.IfaxMode.Copy
                ' Each group is copied through its own Copy. For CFaxCommonMode and CFaxSendMode
                ' that builds a new object, so the result does not share those two with this one.
                .NetworkFaxMode = Me.NetworkFaxMode.Copy
            End With

            ' Return Value
            Return objFaxConfiguration
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxConfiguration) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.FaxCommonMode.Equals((.FaxCommonMode)) Then Return False
                If Not Me.FaxSendMode.Equals((.FaxSendMode)) Then Return False
                If Not Me.IfaxMode.Equals(.IfaxMode) Then Return False
                ' Stops at the first group that differs. The CFaxSendMode comparison reads its
                ' flags as Booleans, so flag text that does not convert throws
                ' InvalidCastException instead of returning False.
                If Not Me.NetworkFaxMode.Equals((.NetworkFaxMode)) Then Return False
            End With

            ' No difference is found
            Return True

        End Function

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            ' As FaxCommonMode is just class do initialization
            myFaxCommonMode.SetDefault()

            ' As FaxSendMode is just class do initialization
            myFaxSendMode.SetDefault()

            ' As IfaxMode is just class do initialization
            myIfaxMode.SetDefault()

            ' As NetworkFaxMode is just class do initialization
            myNetworkFaxMode.SetDefault()

        End Sub

    End Class
End Namespace
