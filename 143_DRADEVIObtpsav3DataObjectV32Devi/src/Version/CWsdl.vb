' Holds a WSDL enable text and a CWsdlVersion made of major and minor text, with value-style Copy
' and Equals. The enable text starts as an empty string and the version as a new CWsdlVersion, so
' Equals can compare a freshly built object without meeting Nothing.
Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' Wsdlî•ñ
    ''' v3.2 ‘Î‰ž
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class CWsdl

        ''' <summary>
        ''' “ú‚Æ‚µ‚Ä•\Ž¦w’è(enable/disable)
        ''' </summary>
        Dim myEnable As String = ""
        ''' <summary>
        ''' “ú‚Æ‚µ‚Ä•\Ž¦w’è(enable/disable)
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Wsdlƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myVersion As CWsdlVersion
        ''' <summary>
        ''' Wsdlƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property Version() As CWsdlVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CWsdlVersion)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.myVersion = New CWsdlVersion
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CWsdl
            Dim wkValue As New CWsdl
            With wkValue
                .Enable = Me.Enable
                ' The version goes through CWsdlVersion.Copy, so the two objects do not share a
                ' version object. The enable text is a string and needs no copy.
                .Version = Me.Version.Copy
            End With
            Return wkValue
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            Dim wkInfo As CWsdl
            wkInfo = objInfo
            ' Enable is compared first as exact text. The version check then uses
            ' CWsdlVersion.Equals, which returns False for a Nothing version and compares Major
            ' and Minor with String.Equals.
            If Me.Enable.Equals(wkInfo.Enable) = False Then
                Return False
            End If
            If Me.Version.Equals(wkInfo.Version) = False Then
                Return False
            End If
            wkInfo = Nothing

            Return True
        End Function

    End Class

End Namespace
