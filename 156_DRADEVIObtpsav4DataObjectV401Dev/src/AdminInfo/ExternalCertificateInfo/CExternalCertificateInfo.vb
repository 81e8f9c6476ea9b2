' Models an external certificate record for XML serialization: an identifier, an issuer and a
' subject as text, plus a validity start and end held as CValidDate objects. The constructor fills
' every field, strings with "" and dates with fresh CValidDate instances, so Copy and Equals can
' call into them without null checks unless a caller later assigns Nothing. Copy duplicates the
' strings and calls CValidDate.Copy for both dates. Equals compares the five fields in order and
' stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    <XmlType(TypeName:="ExternalCertificateInfo")> _
    Public Class CExternalCertificateInfo

        Private myCertId As String
        Private myIssuer As String
        Private mySubject As String
        Private myValidStart As CValidDate
        Private myValidEnd As CValidDate

        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal Value As String)
                myCertId = Value
            End Set
        End Property

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property

        <XmlElement(ElementName:="ValidStart")> _
        Public Property ValidStart() As CValidDate
            Get
                Return myValidStart
            End Get
            Set(ByVal Value As CValidDate)
                myValidStart = Value
            End Set
        End Property

        <XmlElement(ElementName:="ValidEnd")> _
        Public Property ValidEnd() As CValidDate
            Get
                Return myValidEnd
            End Get
            Set(ByVal Value As CValidDate)
                myValidEnd = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor. This one also sets up the
        ''' non-Nothing state that Copy and Equals rely on.
        ''' </summary>
        Public Sub New()
            myCertId = ""
            myIssuer = ""
            mySubject = ""
            myValidStart = New CValidDate()
            myValidEnd = New CValidDate()
        End Sub

        Public Function Copy() As CExternalCertificateInfo
            Dim cloneObj As CExternalCertificateInfo = New CExternalCertificateInfo()
            With cloneObj
                .CertId = Me.CertId
                .Issuer = Me.Issuer
                .Subject = Me.Subject
                ' Copying the dates instead of their references keeps edits to the copy's
                ' ValidStart or ValidEnd from changing the source.
                .ValidStart = Me.ValidStart.Copy()
                .ValidEnd = Me.ValidEnd.Copy()
            End With
            Return cloneObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Strings compare ordinally and case-sensitively, and the
        ''' dates compare through CValidDate.Equals, so a start date that differs only in Day makes
        ''' the result False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfo) As Boolean
            With objInfo
                If (Not Me.CertId.Equals(.CertId)) Then
                    Return False
                End If
                If (Not Me.Issuer.Equals(.Issuer)) Then
                    Return False
                End If
                If (Not Me.Subject.Equals(.Subject)) Then
                    Return False
                End If
                If (Not Me.ValidStart.Equals(.ValidStart)) Then
                    Return False
                End If
                If (Not Me.ValidEnd.Equals(.ValidEnd)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
