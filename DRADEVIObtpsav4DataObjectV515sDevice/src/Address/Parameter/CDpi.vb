#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' Resolution (dpi) Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CDpi

        ''' <summary>
        ''' Resolution per axis, stored as strings under the XML type Dpi. X and Y may differ, and
        ''' no numeric range is enforced.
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
            myX = "0"
            ' The constructor and SetDefault both give "0", so a new object already equals a reset
            ' one. In CDimension2, by contrast, the constructor leaves the axes empty.
            myY = "0"
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDpi

            ' Instantiate CDpi
            Dim objDpi As New CDpi

            ' Set processing target
            With objDpi

                ' Copy each elements
                .X = Me.X
                .Y = Me.Y

            End With

            ' Return Value
            Return objDpi
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDpi) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If X.Equals((.X)) = False Then Return False
                ' The text is compared ordinally, so "300" and "0300" are different resolutions
                ' here even though they are the same number.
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
