' Holds storage information and certificate fields as XML-serializable data objects, each with a
' Copy that builds a new instance and an Equals overload that compares member by member.
' CStorageInf wraps a storage object and a hard disk list and hands both Copy and Equals on to
' them. CTbsCertificateInf holds seven strings and two nested objects. Both constructors fill
' every member, so Copy and Equals can use those members without null checks.
Imports System

Namespace AdminInfo
    '------------------------------------------------------------------------------------------------------------------------------
    ' StorageInf
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
        Public Class CStorageInf
#Region "Constructor"

        ''' <summary>
        ''' Both members are created here so Copy and Equals can call through them on a new
        ''' instance; setting either property to Nothing later makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            myStorage = New Storage.CStorage
            myHardDiskList = New Storage.CHardDiskList
        End Sub

        ''' <summary>
        ''' Replaces the new instance's constructor-made members with whatever the Copy methods of
        ''' the storage and hard disk list return.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim cpy As New CStorageInf
            With cpy
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return cpy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Storage is compared first, and the hard disk list only if
        ''' Storage matched; the result rests on those types' own Equals overloads.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' Storageの比較
                If Me.Storage.Equals(.Storage) = False Then
                    Return False
                End If
                ' HardDiskListの比較
                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Member Data"
        Private myStorage As Storage.CStorage
        Private myHardDiskList As Storage.CHardDiskList
#End Region

#Region "Property"
        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                myStorage = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter keeps the given reference, so the caller and this object share the list until
        ''' Copy is used.
        ''' </summary>
        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
#End Region
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    ' TbsCertificateInf
    '------------------------------------------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
        Public Class CTbsCertificateInf
#Region "Constructor"

        ''' <summary>
        ''' Every string starts empty and both nested objects are created, so a new instance can be
        ''' copied or compared at once.
        ''' </summary>
        Public Sub New()
            Me.myVersion = ""
            Me.mySerialNumber = ""
            Me.mySignature = ""
            Me.myIssuer = ""
            Me.myValidity = New Certificate.CCertificateInfValidity()
            Me.mySubject = ""
            Me.mySubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo()
            Me.mySignatureAlgorithm = ""
            Me.mySignatureValue = ""
        End Sub

        ''' <summary>
        ''' Strings are assigned directly because they are immutable; Validity and
        ''' SubjectPublicKeyInfo receive what their own Copy methods return, not this instance's
        ''' references.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim _objInfo As New CTbsCertificateInf
            With _objInfo
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                .Validity = Me.Validity.Copy()
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return _objInfo
        End Function

        ''' <summary>
        ''' Compares all nine members in declaration order and returns False at the first
        ''' difference. The seven strings use ordinal, case-sensitive String.Equals, and the two
        ''' nested members use their own Equals. objInfo and each member of this instance must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                ' Version
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
                ' SerialNumber
                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If
                ' Signature
                If Me.Signature.Equals(.Signature) = False Then
                    Return False
                End If
                ' Issuer
                If Me.Issuer.Equals(.Issuer) = False Then
                    Return False
                End If
                ' Validity
                If Me.Validity.Equals(.Validity) = False Then
                    Return False
                End If
                ' Subject
                If Me.Subject.Equals(.Subject) = False Then
                    Return False
                End If
                ' SubjectPublicKeyInfo
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
                    Return False
                End If
                ' SignatureAlgorithm
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
                    Return False
                End If
                ' SignatureValue
                If Me.SignatureValue.Equals(.SignatureValue) = False Then
                    Return False
                End If
            End With
            ' Reached only when every member matched.
            Return True
        End Function
#End Region

#Region "Member Data"
        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        Private myValidity As Certificate.CCertificateInfValidity
        Private mySubject As String
        Private mySubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String
#End Region

#Region "Property"
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property
        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property
        Public Property Issuer() As String
            Get
                Return Me.myIssuer
            End Get
            Set(ByVal Value As String)
                Me.myIssuer = Value
            End Set
        End Property
        ''' <summary>
        ''' Setting Validity or SubjectPublicKeyInfo to Nothing makes Copy and Equals raise
        ''' NullReferenceException.
        ''' </summary>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                Me.myValidity = Value
            End Set
        End Property
        Public Property Subject() As String
            Get
                Return Me.mySubject
            End Get
            Set(ByVal Value As String)
                Me.mySubject = Value
            End Set
        End Property
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = Value
            End Set
        End Property
        Public Property SignatureAlgorithm() As String
            Get
                Return Me.mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.mySignatureAlgorithm = Value
            End Set
        End Property
        Public Property SignatureValue() As String
            Get
                Return Me.mySignatureValue
            End Get
            Set(ByVal Value As String)
                Me.mySignatureValue = Value
            End Set
        End Property
#End Region
    End Class
End Namespace
