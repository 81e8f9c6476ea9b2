' Defines three XML-serializable data holders for a device's administrative information: storage
' details, paper-sheet counter lists and certificate fields. All three classes follow one pattern.
' The parameterless constructor fills every member with an empty string or a new object. Copy
' builds a fresh instance and copies each member, calling the member's own Copy for object
' members. A typed Equals overload compares the members in declaration order and stops at the
' first difference. Because the constructors never leave a member Nothing, Copy and Equals call
' into members directly; a caller who assigns Nothing through a setter gets a
' NullReferenceException from them.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter

Namespace AdminInfo
    ''' <summary>
    ''' Pairs a storage description with a hard-disk list. XmlType puts the serialized type in its
    ''' own XML namespace, and XmlSerializer reads and writes the public read/write properties.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CStorageInf
        Private myStorage As Storage.CStorage
        Private myHardDiskList As Storage.CHardDiskList

        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As Storage.CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As Storage.CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

        '********************************************
        'Constructor
        '********************************************
        Public Sub New()
            ' Both members start as new objects rather than Nothing, so Copy and Equals can use
            ' them at once. XmlSerializer also needs this public parameterless constructor.
            myStorage = New Storage.CStorage
            myHardDiskList = New Storage.CHardDiskList
        End Sub

        '********************************************
        'Copy Method
        '********************************************
        Public Function Copy() As CStorageInf
            Dim ci As New CStorageInf
            With ci
                ' Delegates to each member's own Copy, so CStorage and CHardDiskList decide how
                ' deep the copy goes. The members made by the new instance's constructor are
                ' simply replaced.
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return (ci)
        End Function

        '********************************************
        'Equals
        '********************************************
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' The argument must not be Nothing: reading .Storage through a Nothing reference
            ' raises NullReferenceException. This overload does not override
            ' Object.Equals(Object), so Object-typed calls and collection lookups still compare
            ' references.
            With objInfo
                If Me.Storage.Equals(.Storage) = False Then Return False
                If HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Groups three counter lists of one type, told apart only by the property that holds them.
    ''' Serialization writes each list under its property name.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CPaperSheetInfo
        Private myFullColorCounterList As Counter.CPaperSheetInfoList
        Private myBlackCounterList As Counter.CPaperSheetInfoList
        Private myDoubleColorCounterList As Counter.CPaperSheetInfoList

        '********************************************
        'NumberOfPages
        '********************************************
        Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myFullColorCounterList = Value
            End Set
        End Property

        Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myBlackCounterList = Value
            End Set
        End Property

        Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(ByVal Value As Counter.CPaperSheetInfoList)
                myDoubleColorCounterList = Value
            End Set
        End Property

        '********************************************
        'Constructor
        '********************************************
        Public Sub New()
            ' Three separate list instances are created so that adding to one list never shows up
            ' in another.
            myFullColorCounterList = New Counter.CPaperSheetInfoList
            myBlackCounterList = New Counter.CPaperSheetInfoList
            myDoubleColorCounterList = New Counter.CPaperSheetInfoList
        End Sub

        '********************************************
        'Copy Method
        '********************************************
        Public Function Copy() As CPaperSheetInfo
            Dim ci As New CPaperSheetInfo
            With ci
                ' Each list's Copy gives the copy its own list, so changing counters on the copy
                ' leaves this instance's lists alone.
                .FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy
                .BlackCounterInfoList = Me.BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy
            End With
            Return (ci)
        End Function

        '********************************************
        'Equals
        '********************************************
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                ' Lists are compared in the order full colour, black, double colour, and the first
                ' mismatch returns False without checking the rest.
                If Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False Then Return False
                If Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) = False Then Return False
                If Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds certificate parts mostly as text. Seven fields are strings, while validity and subject
    ''' public key info are nested objects. Nothing here parses or checks the values.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        Private myValidity As Certificate.CCertificateInfValidity
        Private mySubject As String
        Private mySubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property

        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                myValidity = value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property

        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property

        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property

        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property

        Public Sub New()
            ' Strings start as empty rather than Nothing, so Equals can call String.Equals on
            ' them. XmlSerializer builds through this constructor, so elements absent from the
            ' input also stay empty.
            myVersion = ""
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            myValidity = New Certificate.CCertificateInfValidity
            mySubject = ""
            mySubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo
            mySignatureAlgorithm = ""
            mySignatureValue = ""
        End Sub

        Public Function Copy() As CTbsCertificateInf
            Dim ci As New CTbsCertificateInf
            With ci
                ' Strings are immutable in .NET, so sharing the reference is as good as copying.
                ' Only Validity and SubjectPublicKeyInfo need their own Copy calls.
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
            Return (ci)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "ABC" and "abc" are unequal, and
                ' so are values that differ only in surrounding spaces. A Nothing field on this
                ' instance would throw here.
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.Issuer.Equals(.Issuer) = False Then Return False
                If Me.Validity.Equals(.Validity) = False Then Return False
                If Me.Subject.Equals(.Subject) = False Then Return False
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
                If Me.SignatureValue.Equals(.SignatureValue) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
