#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' Scanned image size Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CDimension2

        ''' <summary>
        ''' Both axes are kept as strings so they go into the Dimension2 XML type exactly as given.
        ''' Neither value is checked to be numeric.
        ''' </summary>
        Private myX As String
        Private myY As String

        ''' <summary>
        ''' X axis
        ''' </summary>
        ''' <value>XAxis</value>
        ''' <returns>Xaxis</returns>
        ''' <remarks></remarks>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        ''' <summary>
        ''' Y axis
        ''' </summary>
        ''' <value>Yaxis</value>
        ''' <returns>Yaxis</returns>
        ''' <remarks></remarks>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myX = ""
            ' A new object starts with empty axes, but SetDefault writes "0". A freshly built
            ' object therefore does not equal one that has been reset.
            myY = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDimension2

            ' Instantiate CDimension2
            Dim objDimension2 As New CDimension2

            ' Set processing target
            With objDimension2

                ' Copy each elements
                .X = Me.X
                .Y = Me.Y

            End With

            ' Return Value
            Return objDimension2
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDimension2) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If X.Equals((.X)) = False Then Return False
                ' The comparison is ordinal and case-sensitive. A Nothing axis on this side, or a
                ' Nothing argument, throws NullReferenceException; a Nothing axis on the other
                ' side just gives False.
                If Y.Equals((.Y)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            'Of X is the default value
            myX = "0"

            'Of Y is the default value
            myY = "0"
        End Sub

    End Class
End Namespace
