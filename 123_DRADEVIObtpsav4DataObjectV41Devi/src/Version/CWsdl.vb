Namespace Version

    ''' <summary>
    ''' Script Interface Wsdl Information Object class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class CWsdl

        'Define variable
        Private myEnable As String = ""
        ''' <summary>
        ''' Enable starts as an empty string and Version as a new instance. Both can then be used by
        ''' Copy and Equals without a check.
        ''' </summary>
        Private myVersion As New CWsdlVersion

        ''' <summary>
        ''' Enable 
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' CWsdlVersion 
        ''' </summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CWsdlVersion)
                myVersion = value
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
        Public Function Copy() As CWsdl

            'Define variable
            Dim versionInf As New CWsdl

            'Copy
            With versionInf
                ' Strings are immutable, so the copy can share Enable. Version needs its own Copy.
                .Enable = Enable
                .Version = Version.Copy
            End With

            'Return
            Return versionInf
        End Function

        ''' <summary>
        ''' Check the equivalence of the input information and its own information.
        ''' </summary>
        ''' <param name="objInfo">Device Wsdl Information that will check the equivalence of this information.</param>
        ''' <returns>Return the equivalence.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

            'Define variable
            Dim versionInf As CWsdl

            'Cast
            versionInf = DirectCast(objInfo, CWsdl)

            'Check the equivalence
            If Not Enable.Equals(versionInf.Enable) Then
                ' String.Equals is ordinal and case sensitive, so "True" and "true" differ. If
                ' Enable is Nothing here, or objInfo is Nothing, this throws.
                Return False
            End If
            ' Reached only when Enable matched.
            If Not Version.Equals(versionInf.Version) Then
                Return False
            End If

            versionInf = Nothing

            Return True
        End Function

    End Class

End Namespace
