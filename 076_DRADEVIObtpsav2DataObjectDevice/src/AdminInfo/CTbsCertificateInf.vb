' Holds the parts of a certificate's to-be-signed data as nine XML-serializable members: seven
' strings, a validity object and a subject public key object. Copy and Equals walk the same nine
' members in the same order. The two object members go through their own Copy and Equals. The
' strings are assigned or compared directly. Every field starts as an empty string or a new
' object, so a default instance can be copied or compared without any setup.
Imports System.Xml.Serialization

Namespace AdminInfo

    <XmlType(Namespace:="DataObject.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
#Region " Constructor "
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to rebuild the object when
        ''' reading XML.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' .NET strings are immutable, so assigning the string members leaves nothing shared that
        ''' could later change. Validity and SubjectPublicKeyInfo are not assigned; they are passed
        ''' through their own Copy methods.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf
            With objInfo
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return objInfo
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Members are compared in declaration order, and the first difference returns False.
        ''' String members use String.Equals, which is ordinal and case-sensitive, so "abc" and
        ''' "ABC" count as different. objInfo must not be Nothing, and no member on this side may be
        ''' Nothing, since each check calls Equals on this instance's value. This overloads
        ''' Object.Equals rather than overriding it, so a call made through Object.Equals(Object)
        ''' does not reach it.
        ''' </summary>
        Public Overloads Function Equals( _
                ByVal objInfo As CTbsCertificateInf) As Boolean

            With objInfo
                ' Version
                If (Not (Me.Version.Equals(.Version))) Then
                    Return False
                End If
                ' SerialNumber
                If (Not (Me.SerialNumber.Equals(.SerialNumber))) Then
                    Return False
                End If
                ' Signature
                If (Not (Me.Signature.Equals(.Signature))) Then
                    Return False
                End If
                ' Issuer
                If (Not (Me.Issuer.Equals(.Issuer))) Then
                    Return False
                End If
                ' Validity
                If (Not (Me.Validity.Equals(.Validity))) Then
                    Return False
                End If
                ' Subject
                If (Not (Me.Subject.Equals(.Subject))) Then
                    Return False
                End If
                ' SubjectPublicKeyInfo
                If (Not (Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo))) Then
                    Return False
                End If
                ' SignatureAlgorithm
                If (Not (Me.SignatureAlgorithm.Equals(.SignatureAlgorithm))) Then
                    Return False
                End If
                ' SignatureValue
                If (Not (Me.SignatureValue.Equals(.SignatureValue))) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " Field "
        ''' <summary>
        ''' The empty-string defaults keep Copy and Equals from dereferencing Nothing on a freshly
        ''' built instance.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' Created up front, like mySubjectPublicKeyInfo below, so that Copy and Equals can call
        ''' into it without a null check.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity()
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo()
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""
#End Region

#Region " Property "
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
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
        ''' <summary>
        ''' If Validity is set to Nothing, both Copy and Equals throw, since each calls a method on
        ''' the stored value.
        ''' </summary>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                myValidity = Value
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
        ''' <summary>
        ''' The same rule applies here: Nothing stored in SubjectPublicKeyInfo makes both Copy and
        ''' Equals throw.
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
