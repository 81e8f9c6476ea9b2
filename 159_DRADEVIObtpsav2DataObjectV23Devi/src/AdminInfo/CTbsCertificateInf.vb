' Holds the fields of a certificate's to-be-signed part for XML serialization: seven string
' properties plus a validity object and a subject-public-key object. Copy builds a new instance,
' assigning the strings directly and cloning the two nested objects through their own Copy
' methods. Equals walks the same nine properties in declaration order and stops at the first
' mismatch. Every field is initialized, the strings to "" and the nested objects to new instances,
' so Copy and Equals can dereference them on a freshly constructed object. XmlSerializer relies on
' the public parameterless constructor and the read/write properties declared here.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' TbsCertificate Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo")>
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' Equals calls the instance String.Equals on each of these strings, so they must not be
        ''' Nothing when it runs; the "" default keeps that true for a new object.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' Validity is a nested object, not a string, so Copy clones it and Equals defers to its
        ''' own Equals.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        Private mySubject As String = ""
        ''' <summary>
        ''' Handled the same way as Validity: cloned by Copy and compared through its own Equals.
        ''' </summary>
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""


        ''' <summary>
        ''' Get/Set Version
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set SerialNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal value As String)
                Me.mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Signature
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal value As String)
                Me.mySignature = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Issuer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Issuer() As String
            Get
                Return Me.myIssuer
            End Get
            Set(ByVal value As String)
                Me.myIssuer = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Validity
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                Me.myValidity = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Subject
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Subject() As String
            Get
                Return Me.mySubject
            End Get
            Set(ByVal value As String)
                Me.mySubject = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set SubjectPublicKeyInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set SignatureAlgorithm
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignatureAlgorithm() As String
            Get
                Return Me.mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                Me.mySignatureAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set SignatureValue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignatureValue() As String
            Get
                Return Me.mySignatureValue
            End Get
            Set(ByVal value As String)
                Me.mySignatureValue = value
            End Set
        End Property

        '
        ' Construcor
        '
        Public Sub New()

        End Sub

        ''
        '' Operator
        ''
        Public Function Copy() As CTbsCertificateInf

            ' The new instance starts with "" strings and fresh nested objects, and every one of
            ' them is overwritten below, so none of the constructor's defaults survive into the
            ' copy.
            Dim objInfo As New CTbsCertificateInf
            Dim objTarget = objInfo

            ' Strings are assigned by reference; .NET strings are immutable, so sharing them
            ' between source and copy cannot let a change to one show up in the other.
            objTarget.Version = Me.Version
            objTarget.SerialNumber = Me.SerialNumber
            objTarget.Signature = Me.Signature
            objTarget.Issuer = Me.Issuer
            ' Validity.Copy has no parentheses, which VB accepts for a parameterless function; it
            ' still calls Copy and stores a new Validity object, not the source's.
            objTarget.Validity = Me.Validity.Copy
            objTarget.Subject = Me.Subject
            objTarget.SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
            objTarget.SignatureAlgorithm = Me.SignatureAlgorithm
            objTarget.SignatureValue = Me.SignatureValue


            Copy = objInfo

        End Function

        ''
        '' Operator
        ''
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

            Dim objOther As CTbsCertificateInf

            objOther = objInfo

            ' The argument must not be Nothing. String comparison here is ordinal and
            ' case-sensitive, so "02" and "2" as Version, or "ABC" and "abc" as Issuer, count as
            ' different.
            If Not (Me.Version.Equals(objOther.Version)) Then
                Equals = False
            ElseIf Not (Me.SerialNumber.Equals(objOther.SerialNumber)) Then
                Equals = False
            ElseIf Not (Me.Signature.Equals(objOther.Signature)) Then
                Equals = False
            ElseIf Not (Me.Issuer.Equals(objOther.Issuer)) Then
                Equals = False
            ElseIf Not (Me.Validity.Equals(objOther.Validity)) Then
                Equals = False
            ElseIf Not (Me.Subject.Equals(objOther.Subject)) Then
                Equals = False
            ElseIf Not (Me.SubjectPublicKeyInfo.Equals(objOther.SubjectPublicKeyInfo)) Then
                Equals = False
            ElseIf Not (Me.SignatureAlgorithm.Equals(objOther.SignatureAlgorithm)) Then
                Equals = False
            ElseIf Not (Me.SignatureValue.Equals(objOther.SignatureValue)) Then
                Equals = False
            Else
                ' Reached only when all nine properties matched, the two nested ones by their own
                ' Equals and the seven strings textually.
                Equals = True
            End If

        End Function
    End Class

End Namespace
