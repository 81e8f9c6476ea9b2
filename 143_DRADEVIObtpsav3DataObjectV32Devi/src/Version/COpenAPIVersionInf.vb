' Wraps the list of supported OpenAPI versions in one object and creates an empty list on
' construction. Copy duplicates the list entry by entry through the list's Copy. Equals delegates
' to the list's Equals, which demands the same count and the same entries in the same order.
Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' OpenAPI—pƒo[ƒWƒ‡ƒ“î•ñÚ×
    ''' v3.2 ‘Î‰ž
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class COpenAPIVersionInf

        ''' <summary>
        ''' ƒTƒ|[ƒgOpenAPIƒo[ƒWƒ‡ƒ“ˆê——
        ''' </summary>
        Dim mySupportVersion As COpenAPISupportVersionList
        ''' <summary>
        ''' ƒTƒ|[ƒgOpenAPIƒo[ƒWƒ‡ƒ“ˆê——
        ''' </summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property


        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.mySupportVersion = New COpenAPISupportVersionList
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim wkValue As New COpenAPIVersionInf
            With wkValue
                ' Replaces the empty list made by the constructor with an entry-by-entry copy of
                ' this one.
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return wkValue
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            Dim wkInfo As COpenAPIVersionInf
            wkInfo = objInfo
            ' The argument must not be Nothing. If its SupportVersion is Nothing, the list's
            ' Equals returns False.
            If Me.SupportVersion.Equals(wkInfo.SupportVersion) = False Then
                Return False
            End If
            wkInfo = Nothing

            Return True
        End Function

    End Class

End Namespace
