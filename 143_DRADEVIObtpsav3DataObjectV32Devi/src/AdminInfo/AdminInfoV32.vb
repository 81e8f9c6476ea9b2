' Holds device administration data as objects for XmlSerializer: a certificate description, the
' status of parts such as feed trays, toner and output trays, and power and printer status. Each
' non-list class keeps every value in a private field that starts as an empty string or, for
' nested objects, as a new instance, so a fresh object holds no Nothing values. Every class pairs
' Copy, which builds a new instance and copies nested objects through their own Copy, with a typed
' Equals overload that compares properties in declaration order and returns False at the first
' difference. The three list classes wrap CollectionBase with typed members and apply Copy and
' Equals to their elements in index order. CPrinterStatus also maps its State text onto an enum
' and builds a display string from it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Certificate

Namespace AdminInfo

#Region "******** CTbsCertificateInf ********"

    '**************************************************************
    '*******           CTbsCertificateInf クラス          *********
    '**************************************************************
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo")> Public Class CTbsCertificateInf

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' deserializing; it then sets only the properties present in the XML, so the others keep
        ''' the defaults from the field initializers.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals, which calls String.Equals on
        ''' this field, does not throw for a new or partly deserialized object.
        ''' </summary>
        Private myVersion As String = ""
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        Private mySerialNumber As String = ""
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property
        Private mySignature As String = ""
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        Private myIssuer As String = ""
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front so Copy and Equals can call into Validity without a null check;
        ''' assigning Nothing through the setter makes both of them throw a NullReferenceException.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity
        Public Property Validity() As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CCertificateInfValidity)
                myValidity = Value
            End Set
        End Property
        Private mySubject As String = ""
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front for the same reason as myValidity; Copy and Equals call its members
        ''' without a null check.
        ''' </summary>
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property
        Private mySignatureAlgorithm As String = ""
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property
        Private mySignatureValue As String = ""
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable, so
        ''' the copy and the original can never affect each other through them.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf
            With objInfo
                .Version = Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                ' Validity and SubjectPublicKeyInfo go through their own Copy instead of plain
                ' assignment, so the new object is not handed references to this instance's nested
                ' objects.
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive, so "abc" and "ABC"
        ''' differ. This overloads rather than overrides Object.Equals, so collection searches and
        ''' any call through an Object-typed reference still use reference equality, and GetHashCode
        ''' is unchanged. A Nothing argument is not tested; the first member access on it raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                ' If this instance's Version was set to Nothing, this call throws; a Nothing in
                ' objInfo.Version only makes it return False.
                If Not Version.Equals(.Version) Then Return False
                If Not SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Signature.Equals(.Signature) Then Return False
                If Not Issuer.Equals(.Issuer) Then Return False
                ' Nested objects are compared with whatever Equals their own types supply for an
                ' argument of their type.
                If Not Validity.Equals(.Validity) Then Return False
                If Not Subject.Equals(.Subject) Then Return False
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            ' Reached only when all nine properties matched.
            Return True
        End Function

    End Class

#End Region

End Namespace

Namespace AdminInfo.PartStatus
#Region "******** CAdfStatus    ********"
    '**************************************************************
    '*******               CAdfStatus    クラス          *********
    '**************************************************************
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CAdfStatus

        ''' <summary>
        ''' The field initializers, not this constructor, give every property its empty-string
        ''' starting value.
        ''' </summary>
        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myPaperExist As String = ""
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Private myOpen As String = ""
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        ''' <summary>
        ''' Every property here is a string, so a memberwise copy is already a fully independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CAdfStatus
            Dim objInfo As New CAdfStatus
            With objInfo
                .Type = Type
                .PaperExist = PaperExist
                .Open = Open
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Same rules as the certificate comparison: ordinal string checks in declaration order,
        ''' first mismatch returns False, and a Nothing argument throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not PaperExist.Equals(.PaperExist) Then Return False
                If Not Open.Equals(.Open) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function

    End Class
#End Region

#Region "******** CFeedTrayStatus  ********"
    '****************************************************************
    '*******           CFeedTrayStatus クラス *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CFeedTrayStatus

        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myPaperStatus As String = ""
        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal Value As String)
                myPaperStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front so Copy and Equals can call PaperSize members directly; a Nothing
        ''' assigned here makes both throw.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property
        Private myPaperType As String = ""
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property
        Private myRemain As String = ""
        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal Value As String)
                myRemain = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        ''' <summary>
        ''' PaperSize is copied through CTrayStatusPaperSize.Copy, which in turn copies its
        ''' Dimension, so the copy goes three levels deep.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatus
            Dim objInfo As New CFeedTrayStatus
            With objInfo
                .Type = Type
                .Name = Name
                .PaperStatus = PaperStatus
                .PaperSize = PaperSize.Copy
                .PaperType = PaperType
                .Remain = Remain
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not PaperStatus.Equals(.PaperStatus) Then Return False
                ' Resolves to the typed overload in CTrayStatusPaperSize, which in turn compares
                ' SizeCode, Dimension and FeedDirection.
                If Not PaperSize.Equals(.PaperSize) Then Return False
                If Not PaperType.Equals(.PaperType) Then Return False
                If Not Remain.Equals(.Remain) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' For a type implementing ICollection, XmlSerializer reads and writes elements through the
    ''' public Add method and the Integer-indexed Item property, so these two members decide how the
    ''' list is serialized.
    ''' </summary>
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CFeedTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' The index must be in 0 to Count - 1, otherwise ArgumentOutOfRangeException. The CType
        ''' fails with InvalidCastException only for an element of another type added through the
        ''' IList interface that CollectionBase exposes. Setting Nothing is rejected by
        ''' CollectionBase with ArgumentNullException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus

            Get
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the new element's index, which equals the previous Count. CollectionBase rejects
        ''' Nothing with ArgumentNullException, so elements added through these members are never
        ''' Nothing and Copy and Equals can call their members.
        ''' </summary>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Searches with Object.Equals, which these classes do not override, so only the same
        ''' instance is found; a value-equal copy gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Valid indexes run from 0 to Count; passing Count appends at the end.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removes the first occurrence of this exact instance; CollectionBase throws
        ''' ArgumentException when it is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CFeedTrayStatus)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' True only when this very instance is in the list, since matching is by reference.
        ''' </summary>
        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each element in index order, so count and order are kept; an empty list yields a
        ''' new empty list.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatusList
            Dim objInfo As New CFeedTrayStatusList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: lists holding A, B and B, A are unequal even with the same elements. The
        ''' Nothing and Count checks run first, so the loop only sees lists of equal length and
        ''' never indexes past the end of objInfo.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Calls the typed Equals on the other list's element, passing this list's element
                ' at the same index.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
#End Region

#Region "******** CHdd          ********"
    '****************************************************************
    '*******                   CHdd クラス           *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CHdd

        Public Sub New()
        End Sub

        Private myExist As String = ""
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        ''' <summary>
        ''' All three properties are strings, so the copy shares nothing mutable with the original.
        ''' </summary>
        Public Function Copy() As CHdd
            Dim objInfo As New CHdd
            With objInfo
                .Exist = Exist
                .Status = Status
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Exist is compared as text, so two objects agree only when the stored strings match
        ''' character for character.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            With objInfo
                If Not Exist.Equals(.Exist) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "******** CKeyDevice    ********"
    '****************************************************************
    '*******               CKeyDevice    クラス           *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CKeyDevice

        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Private myInstalled As String = ""
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
        ''' <summary>
        ''' A plain string-by-string copy; no nested objects to copy deeply.
        ''' </summary>
        Public Function Copy() As CKeyDevice
            Dim objInfo As New CKeyDevice
            With objInfo
                .Type = Type
                .Status = Status
                .Installed = Installed
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks Type, Status and Installed in that order and stops at the first ordinal mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not Installed.Equals(.Installed) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "******** COutputTray   ********"
    '****************************************************************
    '*******              COutputTray    クラス           *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class COutputTray

        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Both properties are strings, so this copy is already independent of the original.
        ''' </summary>
        Public Function Copy() As COutputTray
            Dim objInfo As New COutputTray
            With objInfo
                .Type = Type
                .Status = Status
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' A Nothing argument throws at the first member access, as in the other typed Equals
        ''' overloads.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Status.Equals(.Status) Then Return False
            End With
            Return True
        End Function
    End Class

    '****************************************************************
    '*******               COutputTrayStatusList クラス *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class COutputTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' Same typed wrapper as the feed-tray list: out-of-range indexes throw, and Nothing cannot
        ''' be stored.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray

            Get
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the index of the new element; Nothing raises ArgumentNullException from
        ''' CollectionBase.
        ''' </summary>
        Public Function Add(ByVal value As COutputTray) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Matches by reference and throws ArgumentException if this exact instance is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As COutputTray)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element goes through COutputTray.Copy, so editing a copied tray leaves this list's
        ''' tray unchanged.
        ''' </summary>
        Public Function Copy() As COutputTrayStatusList
            Dim objInfo As New COutputTrayStatusList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Two lists are equal only with the same count and pairwise equal elements at every index.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The first mismatching index ends the loop with False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
#End Region

#Region "******** CPlaten      ********"
    '****************************************************************
    '*******              CPlaten    クラス           *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CPlaten

        Public Sub New()
        End Sub

        Private myPaperExist As String = ""
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Private myOpen As String = ""
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        Public Function Copy() As CPlaten
            Dim objInfo As New CPlaten
            With objInfo
                .PaperExist = PaperExist
                ' Inside the With block a leading dot targets objInfo, so the right-hand side
                ' reads this instance's Open, the same as the bare names on the neighbouring
                ' lines.
                .Open = Me.Open
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal comparison of all three strings; differing only in letter case counts as
        ''' unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
            With objInfo
                If Not PaperExist.Equals(.PaperExist) Then Return False
                If Not Open.Equals(.Open) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "******** CRds          ********"
    '****************************************************************
    '*******                   CRds クラス           *********
    '****************************************************************                      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CRds

        Public Sub New()
        End Sub

        Private myModem As String = ""
        Public Property Modem() As String
            Get
                Return myModem
            End Get
            Set(ByVal Value As String)
                myModem = Value
            End Set
        End Property
        Private myController As String = ""
        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal Value As String)
                myController = Value
            End Set
        End Property
        ''' <summary>
        ''' Both values are strings, so assigning them is a full copy.
        ''' </summary>
        Public Function Copy() As CRds
            Dim objInfo As New CRds
            With objInfo
                .Modem = Modem
                .Controller = Controller
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Modem is checked before Controller, and either mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
            With objInfo
                If Not Modem.Equals(.Modem) Then Return False
                If Not Controller.Equals(.Controller) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "******** CTonerStatus  ********"
    '****************************************************************
    '*******              CTonerStatus    クラス           *********
    '****************************************************************      
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CTonerStatus

        Public Sub New()
        End Sub

        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
        Private myExist As String = ""
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text rather than a number, so Equals compares it as a string: "50" and "050" are
        ''' unequal.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
        ''' <summary>
        ''' All five properties are strings and are copied by direct assignment.
        ''' </summary>
        Public Function Copy() As CTonerStatus
            Dim objInfo As New CTonerStatus
            With objInfo
                .Color = Color
                .Exist = Exist
                .Status = Status
                .TemporaryRescue = TemporaryRescue
                .LevelPer = LevelPer
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Color, Exist, Status, TemporaryRescue and LevelPer in that order with ordinal
        ''' string checks.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            With objInfo
                If Not Color.Equals(.Color) Then Return False
                If Not Exist.Equals(.Exist) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                If Not LevelPer.Equals(.LevelPer) Then Return False
            End With
            Return True
        End Function
    End Class

    '****************************************************************
    '*******         CTonerStatusList クラス *********
    '****************************************************************    
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CTonerStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' The index must lie in 0 to Count - 1; CollectionBase rejects a Nothing value.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTonerStatus

            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the index of the added toner status, equal to the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds an independent list by copying every CTonerStatus in order.
        ''' </summary>
        Public Function Copy() As CTonerStatusList
            Dim objInfo As New CTonerStatusList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Fails fast on Nothing or a count difference, then compares element by element in order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
#End Region

#Region "******** TrayStatusPaperSize ********"
    '****************************************************************
    '*******           TrayStatusPaperSize    クラス           *********
    '****************************************************************  
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.PartStatus")> Public Class CTrayStatusPaperSize

        Public Sub New()
        End Sub

        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front so Copy and Equals can use Dimension without a null check; its type
        ''' comes from the Device.Common namespace.
        ''' </summary>
        Private myDimension As New Device.Common.CCommonDimension
        Public Property Dimension() As Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property
        Private myFeedDirection As String = ""
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property
        ''' <summary>
        ''' Dimension goes through its own Copy so the new paper size does not share the original's
        ''' Dimension object.
        ''' </summary>
        Public Function Copy() As CTrayStatusPaperSize
            Dim objInfo As New CTrayStatusPaperSize
            With objInfo
                .SizeCode = SizeCode
                .Dimension = Dimension.Copy
                .FeedDirection = FeedDirection
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Dimension is compared with whatever Equals CCommonDimension supplies; the two strings
        ''' use ordinal comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
            With objInfo
                If Not SizeCode.Equals(.SizeCode) Then Return False
                If Not Dimension.Equals(.Dimension) Then Return False
                If Not FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region
End Namespace

Namespace AdminInfo.Status
#Region "******** CPowerStatus   ********"
    '****************************************************************
    '*******              CPowerStatus    クラス           *********
    '****************************************************************
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.Status")> Public Class CPowerStatus

        Public Sub New()
        End Sub

        Private mySubPower As String = ""
        Public Property SubPower() As String
            Get
                Return mySubPower
            End Get
            Set(ByVal Value As String)
                mySubPower = Value
            End Set
        End Property
        Private mySleep As String = ""
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property
        Private myLowPower As String = ""
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property
        ''' <summary>
        ''' Three strings, copied by direct assignment.
        ''' </summary>
        Public Function Copy() As CPowerStatus
            Dim objInfo As New CPowerStatus
            With objInfo
                .SubPower = SubPower
                .Sleep = Sleep
                .LowPower = LowPower
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' A difference in any one of SubPower, Sleep or LowPower returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            With objInfo
                If Not SubPower.Equals(.SubPower) Then Return False
                If Not Sleep.Equals(.Sleep) Then Return False
                If Not LowPower.Equals(.LowPower) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region


#Region "******** CPrinterStatus*********"
    '****************************************************************
    '*******             CPrinterStatus   クラス           *********
    '****************************************************************
    <XmlType(namespace:="DataObjectV32.Device.AdminInfo.Status")> Public Class CPrinterStatus

        Public Sub New()
        End Sub

        ''' <summary>
        ''' StatusByEnum reads this field directly rather than through the State property.
        ''' </summary>
        Private myState As String = ""
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Private myDetail As String = ""
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property
        Private myErrorCode As String = ""
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property
        Private myDescription As String = ""
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property
        ''' <summary>
        ''' All four properties are strings, so the copy is independent of this instance.
        ''' </summary>
        Public Function Copy() As CPrinterStatus
            Dim objInfo As New CPrinterStatus
            With objInfo
                .State = State
                .Detail = Detail
                .ErrorCode = ErrorCode
                .Description = Description
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares only the four stored strings; StatusByEnum is derived from State and needs no
        ''' check of its own.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
            With objInfo
                If Not State.Equals(.State) Then Return False
                If Not Detail.Equals(.Detail) Then Return False
                If Not ErrorCode.Equals(.ErrorCode) Then Return False
                If Not Description.Equals(.Description) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Values follow declaration order from zero, Attention = 0 up to Unknown = 7, so
        ''' reordering the members changes their numbers.
        ''' </summary>
        Public Enum EDevicePrinterStatus
            Attention
            Caution
            [Error1]
            [Error2]
            Fatal
            NotReady
            [Ready]
            Unknown
        End Enum


        ''' <summary>
        ''' Read-only, so XmlSerializer does not write it out; it is worked out from myState on
        ''' every read rather than stored.
        ''' </summary>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
                ' Nothing and empty text go straight to Unknown; the Is Nothing test runs first,
                ' so Equals is never called on Nothing.
                If myState Is Nothing OrElse myState.Equals("") Then
                    Return EDevicePrinterStatus.Unknown
                End If
                ' Each case is the enum member's own name; any other text, such as "Ready " with a
                ' trailing space, falls through to Unknown.
                Select Case myState
                    Case "Attention"
                        Return EDevicePrinterStatus.Attention
                    Case "Caution"
                        Return EDevicePrinterStatus.Caution
                    Case "Error1"
                        Return EDevicePrinterStatus.Error1
                    Case "Error2"
                        Return EDevicePrinterStatus.Error2
                    Case "Fatal"
                        Return EDevicePrinterStatus.Fatal
                    Case "NotReady"
                        Return EDevicePrinterStatus.NotReady
                    Case "Ready"
                        Return EDevicePrinterStatus.Ready
                    Case Else
                        Return EDevicePrinterStatus.Unknown
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Ready shows State alone, giving "Ready"; every other result, Unknown included, appends
        ''' Detail in parentheses, so State "Caution" with Detail "x" gives "Caution(x)", and an
        ''' empty State with empty Detail gives "()".
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            ' Decides readiness through StatusByEnum, so the same mapping that produces the enum
            ' also chooses the display form.
            If StatusByEnum = EDevicePrinterStatus.Ready Then
                Return State
            Else
                ' The & operator treats a Nothing string as empty text, so this concatenation does
                ' not throw even if State or Detail was set to Nothing.
                Return State & "(" & Detail & ")"

            End If
        End Function
    End Class
#End Region

End Namespace
