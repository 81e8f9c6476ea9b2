Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' Wsdl—pƒo[ƒWƒ‡ƒ“î•ñ
    ''' v3.2 ‘Î‰ž
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class CWsdlVersion

        ''' <summary>
        ''' ƒƒWƒƒ[ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myMajor As String
        ''' <summary>
        ''' ƒƒWƒƒ[ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property Major() As String
            Get
                Return Me.myMajor
            End Get
            Set(ByVal value As String)
                Me.myMajor = value
            End Set
        End Property

        ''' <summary>
        ''' ƒ}ƒCƒi[ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myMinor As String
        ''' <summary>
        ''' ƒ}ƒCƒi[ƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property Minor() As String
            Get
                Return Me.myMinor
            End Get
            Set(ByVal value As String)
                Me.myMinor = value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            ' Both parts start as empty strings rather than Nothing, so Equals compares
            ' them as text on a new object.
            Me.myMajor = ""
            Me.myMinor = ""
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CWsdlVersion
            Dim wkValue As New CWsdlVersion
            With wkValue
                ' Strings cannot be changed in place, so assigning them gives the copy values that
                ' later edits to this object do not affect.
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return wkValue
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            Dim wkInfo As CWsdlVersion
            If objInfo Is Nothing Then
                Return False
            End If
            wkInfo = objInfo
            ' Major and Minor are compared as text, not as numbers: "1" and "01", or "2" and
            ' "2.0", count as different versions.
            If String.Equals(Me.Major, wkInfo.Major) = False Then
                Return False
            End If
            If String.Equals(Me.Minor, wkInfo.Minor) = False Then
                Return False
            End If
            wkInfo = Nothing

            Return True
        End Function

    End Class

End Namespace
