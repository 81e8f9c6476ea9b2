#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' Email class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CEmailMode

        ''' <summary>
        ''' Serialized as the element To, through the XmlElement name on ToInfo, so renaming the
        ''' property leaves the XML unchanged.
        ''' </summary>
        Private myToInfo As String

        ''' <summary>
        ''' ToInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("To")> _
        Public Property ToInfo() As String

            Get
                Return myToInfo
            End Get

            Set(ByVal Value As String)
                myToInfo = Value
            End Set

        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' As a variable Default Initialize 
            myToInfo = ""
        End Sub

        ''' <summary>
        ''' Key information acquisition
        ''' </summary>
        ''' <returns>Key information</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String

            ' The key text is the To value followed by CR LF; for example "abc" gives "abc" &
            ' vbCrLf. A Nothing To yields just vbCrLf, because string + treats Nothing as empty.
            Return Me.ToInfo + vbCrLf

        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEmailMode

            ' Instantiate CEmailMode
            Dim objEmailMode As New CEmailMode

            ' Set processing target
            With objEmailMode

                ' Copy each elements
                .ToInfo = Me.ToInfo

            End With

            ' Return Value
            Return objEmailMode
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEmailMode) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If ToInfo.Equals(.ToInfo) = False Then Return False

            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing Process
        ''' </summary>
        ''' <remarks>Define initial value of every setting as default value</remarks>
        Public Sub SetDefault()

            ' Uses the same empty value as the constructor, so a reset object equals a new one.
            myToInfo = ""

        End Sub

    End Class
End Namespace
