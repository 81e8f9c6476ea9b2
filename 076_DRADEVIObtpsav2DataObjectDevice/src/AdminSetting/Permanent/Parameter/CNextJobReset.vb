' Holds three free-text settings for Staple, Direction and Send, each defaulting to an empty
' string. Copy duplicates them, and Equals compares them as exact, case-sensitive strings in
' declaration order.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The serializer places this type in the shared AdminSetting.Permanent.Parameter XML
    ''' namespace, alongside the other parameter classes.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNextJobReset

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myStaple As String
        ''' <summary>
        ''' Neither Direction nor Send has named constants or validation. Whatever text is assigned,
        ''' or deserialized from XML, is stored and compared literally.
        ''' </summary>
        Private myDirection As String
        Private mySend As String


#Region "Public Property"

        Public Property Staple() As String
            Get
                Return myStaple
            End Get
            Set(ByVal value As String)
                myStaple = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Direction
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Send
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal value As String)
                mySend = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myStaple = ""
            myDirection = ""
            ' Empty strings rather than Nothing keep Equals from failing on a freshly constructed
            ' object, because Equals calls String.Equals on each of its own fields.
            mySend = ""
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied NextJobReset object</returns>
        Public Function Copy() As CNextJobReset

            ' A plain field-by-field copy is enough here, because every member is an immutable
            ' string.
            Dim objResult As New CNextJobReset()
            With objResult
                .Staple = Staple
                .Direction = Direction
                .Send = Send
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CNextJobReset) As Boolean

            With objInfo
                ' The checks run Staple, then Direction, then Send, and return at the first
                ' mismatch. For example, "On" against "on" fails at this first check. objInfo must
                ' not be Nothing, or reading its fields throws.
                If Staple.Equals(.Staple) = False Then Return False
                If Direction.Equals(.Direction) = False Then Return False
                If Send.Equals(.Send) = False Then Return False
                ' This line is reached only when all three strings match exactly.
                Return True
            End With

        End Function
#End Region

    End Class
End Namespace
