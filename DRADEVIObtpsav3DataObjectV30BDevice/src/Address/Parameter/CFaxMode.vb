Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Fax Mode class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFaxMode

        ''' <summary>
        ''' Phone Number
        ''' </summary>
        ''' <remarks></remarks>
        Private myPhoneNumber As String

        ''' <summary>
        ''' Get and set Phone Number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get

            Set(ByVal Value As String)
                ' The number is stored exactly as given, and both the constructor and SetDefault
                ' leave it empty. Equals compares it ordinally, so "012 345" and "012345" are
                ' different numbers.
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myPhoneNumber = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxMode

            ' Instantiate CFaxMode
            Dim objFaxMode As New CFaxMode

            ' Set processing target
            With objFaxMode

                ' Copy each elements
                .PhoneNumber = Me.PhoneNumber
            End With

            ' Return Value
            Return objFaxMode
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxMode) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.PhoneNumber.Equals((.PhoneNumber)) Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing Process
        ''' </summary>
        ''' <remarks>Define initial value of every setting as default value</remarks>
        Public Sub SetDefault()

            'PhoneNumber is the default value
            myPhoneNumber = ""

        End Sub

        ''' <summary>
        ''' Key information acquisition
        ''' </summary>
        ''' <returns>Key information</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String

            ' The key text is the phone number plus CR LF; for example "0123" gives "0123" &
            ' vbCrLf. A Nothing number yields just vbCrLf.
            Return Me.myPhoneNumber + vbCrLf

        End Function


    End Class
End Namespace
