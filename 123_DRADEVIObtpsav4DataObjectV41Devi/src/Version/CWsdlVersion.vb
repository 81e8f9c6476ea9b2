Namespace Version

    ''' <summary>
    ''' Script Interface Wsdl Version Information Object class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class CWsdlVersion

        'Define variable
        Private myMajor As String = ""
        ''' <summary>
        ''' Both parts start as empty strings, so Equals can call String.Equals on them without a
        ''' Nothing check.
        ''' </summary>
        Private myMinor As String = ""

        ''' <summary>
        ''' Major 
        ''' </summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal value As String)
                myMajor = value
            End Set
        End Property
        ''' <summary>
        ''' Minor 
        ''' </summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property

        ''' <summary>
        ''' Initialize all member variables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            'Set initial value
        End Sub

        ''' <summary>
        ''' Copy itself and return.
        ''' </summary>
        ''' <returns>Return copied itself.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion

            'Define variable
            Dim version As New CWsdlVersion

            'Copy
            With version
                ' Strings are immutable, so the copy can share them with this object.
                .Major = Major
                .Minor = Minor
            End With

            'Return
            Return version
        End Function

        ''' <summary>
        ''' Check the equivalence of the input information and its own information.
        ''' </summary>
        ''' <param name="objInfo">Wsdl Version Information that will check the equivalence of this information.</param>
        ''' <returns>Return the equivalence.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            'Define variable
            Dim version As CWsdlVersion

            'Cast
            version = DirectCast(objInfo, CWsdlVersion)

            'Check the equivalence
            If Not Major.Equals(version.Major) Then
                ' The parts are compared as text, ordinal and case sensitive, so "1" and "01" are
                ' different. Passing Nothing throws.
                Return False
            End If
            If Not Minor.Equals(version.Minor) Then
                Return False
            End If

            version = Nothing

            ' Reached only when Major and Minor both matched.
            Return True
        End Function

    End Class

End Namespace
