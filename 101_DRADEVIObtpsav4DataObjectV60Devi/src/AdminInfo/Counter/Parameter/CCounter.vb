' Defines the counter records kept under a device's admin info, and the lists that hold them. The
' print, copy, scan/fax, total and mode records each pair a Type label with a Count kept as text,
' start both as empty strings, and provide field-by-field Copy and Equals. CModeCounterInfoList
' holds CModeCounterInfo records and CBySizeCounterInfoList holds CBySizeCounterInfo entries. Both
' lists keep insertion order, deep-copy their items and compare them position by position, and the
' by-size list can also look up a count by paper size through the EComSizeCode names. The second
' namespace block adds CTbsCertificateInf, which carries certificate fields as text plus two
' nested objects.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Count is stored as text, so Equals compares it character by character: "0100" and "100" are
    ''' unequal.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CPrintCounterInfo

        ''' <summary> Property    Type </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary> Property    Count </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        Private myCount As String

        ''' <summary>
        ''' Both fields start as "" so Equals can call String.Equals on them. A later assignment of
        ''' Nothing to this side's Type or Count makes Equals throw.
        ''' </summary>
        Public Sub New()
            Type = ""
            Count = ""
        End Sub

        ''' <summary>
        ''' Copying the two string references is enough for an independent duplicate, because
        ''' strings are immutable.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            Dim objInfo As New CPrintCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Declared Overloads, so Object.Equals(Object) stays callable next to this typed version.
        ''' objInfo must not be Nothing, and Type is checked before Count.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CCopyCounterInfo

        ''' <summary> Property    Type </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary> Property    Count </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        Private myCount As String

        ''' <summary>
        ''' Starting with empty strings keeps Equals from meeting Nothing on this side.
        ''' </summary>
        Public Sub New()
            Type = ""
            Count = ""
        End Sub

        ''' <summary>
        ''' Both fields are strings, so this shallow field copy already gives an independent object.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            Dim objInfo As New CCopyCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal and case-sensitive; Type is checked first, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CScanFaxCounterInfo

        ''' <summary> Property    Type </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary> Property    Count </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        Private myCount As String

        ''' <summary>
        ''' Same empty-string start as the other counter records, so a fresh instance compares
        ''' cleanly.
        ''' </summary>
        Public Sub New()
            Type = ""
            Count = ""
        End Sub

        Public Function Copy() As CScanFaxCounterInfo
            Dim objInfo As New CScanFaxCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first differing field; a Nothing objInfo raises
        ''' NullReferenceException through the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CTotalCounterInfo

        ''' <summary> Property    Type </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary> Property    Count </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        Private myCount As String

        ''' <summary>
        ''' Type and Count begin empty, so two new instances compare equal.
        ''' </summary>
        Public Sub New()
            Type = ""
            Count = ""
        End Sub

        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' An exact text match on both fields is required, so "10" and "10 " are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The member names are the keys GetByType searches for. The enum value's ToString must
        ''' equal an entry's SizeCode exactly, so In8_1_2x11 matches only the text "In8_1_2x11".
        ''' </summary>
        Public Enum EComSizeCode
            A3
            B4
            A4
            B5
            A5
            B6
            A6

            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6

            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard

            ''' <summary>
            ''' The brackets only escape the identifier; as a search key this member is the text
            ''' "Unknown".
            ''' </summary>
            [Unknown]
        End Enum

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Casts the stored Object to CBySizeCounterInfo; an index out of range raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends and returns the new zero-based index; Nothing is rejected with
        ''' ArgumentNullException by CollectionBase validation.
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' The inner list matches with Object.Equals, so IndexOf, Remove and Contains find
        ''' instances by reference unless CBySizeCounterInfo overrides it.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Raises ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each entry is duplicated through its own Copy, so the result shares no items with this
        ''' list.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            Dim obj As New CBySizeCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                obj.Add(Item(iLoop).Copy)
            Next
            Return obj
        End Function

        ''' <summary>
        ''' Order-sensitive: equal entries in swapped positions make the lists unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Example: with entries ("A3", "120") and ("A4", "3500"), GetByType(EComSizeCode.A4) turns
        ''' A4 into "A4", skips A3 and returns 3500. The first match wins if sizes repeat, and -1
        ''' means no entry matched. Convert.ToInt64 must be able to convert the stored Count,
        ''' otherwise it raises an exception instead of returning -1.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim sType As String = _Type.ToString

            For iLoop As Integer = 0 To Me.Count - 1
                If Item(iLoop).SizeCode.Equals(sType) Then
                    Return Convert.ToInt64(Item(iLoop).Count)
                End If
            Next
            Return -1
        End Function


    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfo

        ''' <summary> Property    Type </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary> Property    Count </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        Private myCount As String

        ''' <summary>
        ''' Empty starting values let Copy and Equals run on a record that was never filled.
        ''' </summary>
        Public Sub New()
            Type = ""
            Count = ""
        End Sub

        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Type and then Count with ordinal String.Equals; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Casts the stored Object to CModeCounterInfo; an out-of-range index throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the appended position; Nothing raises ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Matches by reference, because CModeCounterInfo does not override Object.Equals; a
        ''' different record with equal text gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' A record that is not present raises ArgumentException from CollectionBase.
        ''' </summary>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list from per-record Copy calls, keeping the same order.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim obj As New CModeCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                obj.Add(Item(iLoop).Copy)
            Next
            Return obj
        End Function

        ''' <summary>
        ''' Lists of different lengths are unequal at once; otherwise records are compared pairwise
        ''' by index.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CTbsCertificateInf
        ''' <summary> Property    Version                 </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property
        Private myVersion As String

        'serialNumber       CertificateSerialNumber,
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        Private mySerialNumber As String

        'signature          AlgorithmIdentifier{{AlgorithmIdentifierList}},
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
        Private mySignature As String

        'issuer             Name,
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property
        Private myIssuer As String

        'validity           CertificateInfValidity,
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                myValidity = value
            End Set
        End Property
        ''' <summary>
        ''' The field initializer creates this object before New runs, so Copy and Equals can call
        ''' into Validity unless a caller later assigns Nothing.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity

        'subject            Name,
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property
        Private mySubject As String

        'subjectPublicKeyInfo
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo

        'signatureAlgorithm
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property
        Private mySignatureAlgorithm As String

        'signatureValue
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property
        Private mySignatureValue As String

        '初期化
        Public Sub New()
            ' Only the seven string properties are set here; Validity and SubjectPublicKeyInfo
            ' already hold new objects from their field initializers.
            Version = ""
            SerialNumber = ""
            Signature = ""
            Issuer = ""
            Subject = ""
            SignatureAlgorithm = ""
            SignatureValue = ""
        End Sub

        'Copy関数
        Public Function Copy() As CTbsCertificateInf
            ' The two nested objects are duplicated through their own Copy, so the result shares
            ' no nested instance; the strings need no copying because they are immutable.
            Dim objInfo As New CTbsCertificateInf
            With objInfo
                .Version = Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue


            End With
            Return objInfo
        End Function

        'Equals関数
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' Checks run in declaration order and stop at the first mismatch, and the nested parts
            ' use their own Equals. objInfo and every field on this side must be non-Nothing.
            With objInfo
                If Version.Equals(.Version) = False Then Return False
                If SerialNumber.Equals(.SerialNumber) = False Then Return False
                If Signature.Equals(.Signature) = False Then Return False
                If Issuer.Equals(.Issuer) = False Then Return False
                If Validity.Equals(.Validity) = False Then Return False
                If Subject.Equals(.Subject) = False Then Return False
                If SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
                If SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
                If SignatureValue.Equals(.SignatureValue) = False Then Return False

            End With
            Return True
        End Function


    End Class

End Namespace
