' Holds an external certificate's issuer and subject name fields, plus the subject's extended key
' usage flags, as plain string and boolean properties. Each Copy starts from MemberwiseClone,
' which copies values and shares object references. So a parent's Copy replaces each nested object
' with that object's own Copy: CExternalCertificateDetails does this for Issuer and Subject, and
' CSubject does it for ExUsage.
Namespace AdminSetting.ExternalCertificateInfo

    ''' <summary>外部証明書の詳細（発行者とサブジェクト）</summary>
    Public Class CExternalCertificateDetails

        Public Property Issuer() As New CIssuer
        Public Property Subject() As New CSubject

        Public Function Copy() As CExternalCertificateDetails
            Dim objInfo As CExternalCertificateDetails = CType(Me.MemberwiseClone(), CExternalCertificateDetails)
            ' Without these reassignments, the copy and the original would share one CIssuer and
            ' one CSubject, so editing either would change both.
            objInfo.Issuer = Me.Issuer.Copy()
            objInfo.Subject = Me.Subject.Copy()
            Return objInfo
        End Function

    End Class

    ''' <summary>発行者</summary>
    Public Class CIssuer

        Public Property CommonName() As String = ""
        Public Property Organization() As String = ""
        Public Property OrganizationUnit() As String = ""
        Public Property CityName() As String = ""
        Public Property StateName() As String = ""
        Public Property CountryCode() As String = ""

        Public Function Copy() As CIssuer
            Dim objInfo As CIssuer = CType(Me.MemberwiseClone(), CIssuer)
            ' Every property here is an immutable String, so the shallow clone already gives an
            ' independent copy.
            Return objInfo
        End Function

    End Class

    ''' <summary>サブジェクト</summary>
    Public Class CSubject

        Public Property CommonName() As String = ""
        Public Property Organization() As String = ""
        Public Property OrganizationUnit() As String = ""
        Public Property CityName() As String = ""
        Public Property StateName() As String = ""
        Public Property CountryCode() As String = ""
        Public Property SAN() As String = ""
        Public Property ExUsage() As New CExUsage

        Public Function Copy() As CSubject
            Dim objInfo As CSubject = CType(Me.MemberwiseClone(), CSubject)
            ' Strings need no copying, so ExUsage is the only member that needs its own copy here.
            objInfo.ExUsage = Me.ExUsage.Copy()
            Return objInfo
        End Function

    End Class

    ''' <summary>拡張キー使用法</summary>
    Public Class CExUsage

        Public Property Disable() As Boolean
        Public Property Server() As Boolean
        Public Property Client() As Boolean
        Public Property EmailProtection() As Boolean
        Public Property CodeSigning() As Boolean
        Public Property Sgc() As Boolean
        Public Property OcspSigning() As Boolean
        Public Property TimeStamping() As Boolean
        Public Property Dvcs() As Boolean
        Public Property AnyUsage() As Boolean

        Public Function Copy() As CExUsage
            Dim objInfo As CExUsage = CType(Me.MemberwiseClone(), CExUsage)
            ' All flags are Booleans, which MemberwiseClone copies by value.
            Return objInfo
        End Function

    End Class

End Namespace
