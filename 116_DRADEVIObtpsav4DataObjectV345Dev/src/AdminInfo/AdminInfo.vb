' Holds a device's admin information as plain data objects: a certificate record, function-status
' entries with their list, status records for parts and trays, and power status. Each class keeps
' its values in private fields behind plain get/set properties, starts most Strings at "" and each
' nested object at a fresh instance, and offers Copy for a deep copy and a typed Equals for a
' field-by-field comparison. Nested types (validity, public key info, tray paper size, dimension)
' are copied and compared through their own Copy and Equals, so those calls chain downward. The
' list classes wrap CollectionBase with typed members, and their Copy and Equals walk the elements
' in index order. The XmlType attributes fix the type names and namespaces that XmlSerializer
' writes and expects.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Certificate
Imports System.Xml.Serialization


Namespace AdminInfo

#Region "CTbsCertificateInf"
    ''' <summary>
    ''' XmlSerializer builds this type through the public parameterless constructor and then assigns
    ''' properties, so any element missing from incoming XML keeps the constructor's default rather
    ''' than becoming Nothing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV345.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' Backing fields for the properties below; the setters store whatever they are given,
        ''' Nothing included, with no checks or conversion.
        ''' </summary>
        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        ''' <summary>
        ''' A nested object rather than a string, so Copy and Equals call its own Copy and Equals
        ''' instead of sharing or comparing the reference.
        ''' </summary>
        Private myValidity As CCertificateInfValidity
        Private mySubject As String
        ''' <summary>
        ''' Also a nested object; it is handled like myValidity in Copy and Equals.
        ''' </summary>
        Private mySubjectPublicKeyInfo As CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String

        Public Property Version() As String
            Set(ByVal Value As String)
                myVersion = Value
            End Set
            Get
                Return myVersion
            End Get
        End Property

        Public Property SerialNumber() As String
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
            Get
                Return mySerialNumber
            End Get
        End Property

        Public Property Signature() As String
            Set(ByVal Value As String)
                mySignature = Value
            End Set
            Get
                Return mySignature
            End Get
        End Property

        Public Property Issuer() As String
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
            Get
                Return myIssuer
            End Get
        End Property

        ''' <summary>
        ''' Assigning Nothing is accepted here, but Copy and Equals then raise
        ''' NullReferenceException when they call into this member.
        ''' </summary>
        Public Property Validity() As CCertificateInfValidity
            Set(ByVal Value As CCertificateInfValidity)
                myValidity = Value
            End Set
            Get
                Return myValidity
            End Get
        End Property

        Public Property Subject() As String
            Set(ByVal Value As String)
                mySubject = Value
            End Set
            Get
                Return mySubject
            End Get
        End Property

        ''' <summary>
        ''' Same rule as Validity: Copy and Equals call into this object, so it must not be Nothing
        ''' when they run.
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Set(ByVal Value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
            Get
                Return mySubjectPublicKeyInfo
            End Get
        End Property

        Public Property SignatureAlgorithm() As String
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
            Get
                Return mySignatureAlgorithm
            End Get
        End Property

        Public Property SignatureValue() As String
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
            Get
                Return mySignatureValue
            End Get
        End Property

        ''' <summary>
        ''' Giving each string "" and each nested member a new instance lets Copy and Equals call
        ''' methods on every member without a Nothing check, as long as no setter has since stored
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            myVersion = ""
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            myValidity = New CCertificateInfValidity
            mySubject = ""
            mySubjectPublicKeyInfo = New CSubjectPublicKeyInfo
            mySignatureAlgorithm = ""
            mySignatureValue = ""
        End Sub

        ''' <summary>
        ''' Strings are shared with the copy, which is harmless because .NET strings are immutable;
        ''' Validity and SubjectPublicKeyInfo are replaced by whatever their own Copy returns, so
        ''' the copy does not hold the same nested instances as this object.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim obj As New CTbsCertificateInf
            With obj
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
            Return obj
        End Function

        ''' <summary>
        ''' Checks fields in declaration order and returns False at the first difference.
        ''' String.Equals is ordinal and case-sensitive, so an Issuer of "ABC" against "abc" gives
        ''' False. A Nothing objInfo raises NullReferenceException at the first read of .Version.
        ''' This is a typed overload; Object.Equals(Object) is not overridden.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                ' The nested members are compared through their own Equals, so the result here is
                ' only as deep as those methods make it.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.Subject.Equals(.Subject) Then Return False
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            ' Reached only when all nine members matched.
            Return True
        End Function

    End Class

    Namespace EnableFunctionInfo

#Region "CFunctionStatus"
        ''' <summary>
        ''' XmlSerializer writes this type as FunctionStatus; the list class below uses the same
        ''' naming scheme.
        ''' </summary>
        <XmlType(TypeName:="FunctionStatus")> _
        Public Class CFunctionStatus

#Region "Status"
            ''' <summary>
            ''' Values the Status property is meant to carry. The setter does not restrict Status to
            ''' them; IsEnable tests only against Status_Enable, and the constructor starts from
            ''' Status_Unidentifed.
            ''' </summary>
            Public Const Status_WaitReboot As String = "WaitReboot"
            Public Const Status_Enable As String = "Enable"
            Public Const Status_Disable As String = "Disable"
            Public Const Status_NotSupported As String = "NotSupported"
            Public Const Status_Unidentifed As String = "Unidentifed"
#End Region

#Region "ƒtƒBƒ^ƒXƒe[ƒ^ƒX"
            ''' <summary>
            ''' Named values for FunctionCode; nothing in this class compares FunctionCode with
            ''' them, so callers must do any such matching themselves.
            ''' </summary>
            Public Const FunctionCode_FEK1 As String = "LK-101"
            Public Const FunctionCode_FEK2 As String = "LK-102"
            Public Const FunctionCode_FEK3 As String = "LK-103"
#End Region

            ''' <summary>
            ''' Both fields are free text; Status is compared against the constants above only by
            ''' IsEnable.
            ''' </summary>
            Private myFunctionCode As String
            Private myStatus As String

            Public Property FunctionCode() As String
                Set(ByVal Value As String)
                    myFunctionCode = Value
                End Set
                Get
                    Return myFunctionCode
                End Get
            End Property

            Public Property Status() As String
                Set(ByVal Value As String)
                    myStatus = Value
                End Set
                Get

                    Return myStatus
                End Get
            End Property

            ''' <summary>
            ''' Status starts as Status_Unidentifed rather than "", so a fresh instance reports
            ''' IsEnable False and is not equal under Equals to an entry whose Status is "".
            ''' </summary>
            Public Sub New()
                myFunctionCode = ""
                myStatus = Status_Unidentifed
            End Sub

            ''' <summary>
            ''' Both members are strings, so copying the references gives a fully independent
            ''' object.
            ''' </summary>
            Public Function Copy() As CFunctionStatus
                Dim obj As New CFunctionStatus
                With obj
                    .FunctionCode = Me.FunctionCode
                    .Status = Me.Status
                End With

                Return obj
            End Function

            ''' <summary>
            ''' A Nothing argument, or a Nothing FunctionCode or Status on this object, raises
            ''' NullReferenceException; matching is ordinal and case-sensitive.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
                With objInfo
                    If Not Me.FunctionCode.Equals(.FunctionCode) Then Return False
                    If Not Me.Status.Equals(.Status) Then Return False

                End With
                Return True
            End Function

            ''' <summary>
            ''' True only when Status is exactly "Enable". The comparison is ordinal and
            ''' case-sensitive, so "enable", "Enable " and every other constant give False. Calling
            ''' Equals on the constant keeps a Nothing Status from throwing, and String.Equals with
            ''' a Nothing argument returns False anyway, so both guards agree for Nothing.
            ''' </summary>
            Public ReadOnly Property IsEnable() As Boolean
                Get
                    If Me.Status Is Nothing Then Return False
                    If Status_Enable.Equals(Me.Status) Then Return True
                    Return False
                End Get
            End Property

        End Class
#End Region

#Region "CFunctionStatusList"
        ''' <summary>
        ''' XmlSerializer writes a CollectionBase through its integer indexer and reads it back by
        ''' calling Add, which is why both are typed to CFunctionStatus.
        ''' </summary>
        <XmlType(TypeName:="FunctionStatusList")> _
        Public Class CFunctionStatusList
            Inherits CollectionBase

            ''' <summary>
            ''' The serializer needs this public parameterless constructor to rebuild the list.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' index must lie from 0 to Count - 1, or the underlying list throws
            ''' ArgumentOutOfRangeException; the getter's DirectCast requires the stored entry to be
            ''' a CFunctionStatus.
            ''' </summary>
            Default Public Property Item(ByVal index As Integer) As CFunctionStatus
                Get
                    Return DirectCast(Me.List(index), CFunctionStatus)
                End Get
                Set(ByVal Value As CFunctionStatus)
                    Me.List(index) = Value
                End Set
            End Property


            ''' <summary>
            ''' Returns the index of the new entry, which equals Count before the call. Going
            ''' through List rather than InnerList runs CollectionBase's validation hooks, whose
            ''' default rejects Nothing with ArgumentNullException.
            ''' </summary>
            Public Function Add(ByVal value As CFunctionStatus) As Integer
                Return (Me.List.Add(value))
            End Function


            ''' <summary>
            ''' The underlying list matches with Object.Equals(Object), which CFunctionStatus does
            ''' not override, so only the same instance is found; a Copy with identical values
            ''' returns -1.
            ''' </summary>
            Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
                Return (Me.List.IndexOf(value))
            End Function


            ''' <summary>
            ''' index may range from 0 to Count; the entry at index and those after it move up one
            ''' place.
            ''' </summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
                Me.List.Insert(index, value)
            End Sub


            ''' <summary>
            ''' Removes the first occurrence of this exact instance, matched by reference as in
            ''' IndexOf; an instance not in the list leaves it unchanged.
            ''' </summary>
            Public Sub Remove(ByVal value As CFunctionStatus)
                Me.List.Remove(value)
            End Sub


            ''' <summary>
            ''' True only for the same instance; a value-equal copy gives False, for the reason
            ''' given at IndexOf.
            ''' </summary>
            Public Function Contains(ByVal value As CFunctionStatus) As Boolean
                Return (Me.List.Contains(value))
            End Function

            ''' <summary>
            ''' Each element is copied through CFunctionStatus.Copy in index order, so the new list
            ''' holds new instances in the same positions; an empty list yields an empty list.
            ''' </summary>
            Public Function Copy() As CFunctionStatusList
                Dim obj As New CFunctionStatusList
                For i As Integer = 0 To Me.Count - 1
                    obj.Add(Me.Item(i).Copy)
                Next
                Return obj
            End Function

            ''' <summary>
            ''' Nothing or a different Count gives False. Otherwise positions are compared pairwise,
            ''' so order matters: entries A, B against B, A give False even though both lists hold
            ''' the same entries. Each pair uses the argument's element Equals against this list's
            ''' element, and two empty lists are equal.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
                Next
                Return True
            End Function

        End Class
#End Region

    End Namespace


#End Region

    Namespace PartStatus

        ''' <summary>
        ''' All PartStatus types share this XML namespace, so the serializer tells them apart by
        ''' type name.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CHdd

            ''' <summary>
            ''' Existence, status and rescue flags are kept as free text; no value is validated or
            ''' parsed, so Equals compares them as exact strings.
            ''' </summary>
            Private myExist As String
            Private myStatus As String
            Private myTemporaryRescue As String


            Public Property Exist() As String
                Set(ByVal Value As String)
                    myExist = Value
                End Set
                Get
                    Return myExist
                End Get
            End Property

            Public Property Status() As String
                Set(ByVal Value As String)
                    myStatus = Value
                End Set
                Get
                    Return myStatus
                End Get
            End Property

            Public Property TemporaryRescue() As String
                Set(ByVal Value As String)
                    myTemporaryRescue = Value
                End Set
                Get
                    Return myTemporaryRescue
                End Get
            End Property

            ''' <summary>
            ''' All three start at "" so that Copy and Equals can run on a new instance without a
            ''' Nothing check.
            ''' </summary>
            Public Sub New()
                myExist = ""
                myStatus = ""
                myTemporaryRescue = ""
            End Sub

            ''' <summary>
            ''' All members are strings, so copying references produces an independent object.
            ''' </summary>
            Public Function Copy() As CHdd
                Dim obj As New CHdd
                With obj
                    .Exist = Me.Exist
                    .Status = Me.Status
                    .TemporaryRescue = Me.TemporaryRescue
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Compares Exist, Status and TemporaryRescue in that order and stops at the first
            ''' mismatch; a Nothing argument raises NullReferenceException on the first read.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CHdd) As Boolean
                With objInfo
                    If Not Me.Exist.Equals(.Exist) Then Return False
                    If Not Me.Status.Equals(.Status) Then Return False
                    If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False


                End With
                Return True
            End Function


        End Class

        ''' <summary>
        ''' Status of one colour entry; CTonerStatusList below holds one of these per entry, in the
        ''' order they were added.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CTonerStatus

            ''' <summary>
            ''' Color identifies the entry only by text; nothing here prevents two entries in a list
            ''' from carrying the same Color.
            ''' </summary>
            Private myColor As String
            Private myExist As String
            Private myStatus As String
            Private myTemporaryRescue As String
            ''' <summary>
            ''' A level kept as text, so Equals compares it as a string: "50" and "050" count as
            ''' different values.
            ''' </summary>
            Private myLevelPer As String

            Public Property Color() As String
                Set(ByVal Value As String)
                    myColor = Value
                End Set
                Get
                    Return myColor
                End Get
            End Property

            Public Property Exist() As String
                Set(ByVal Value As String)
                    myExist = Value
                End Set
                Get
                    Return myExist
                End Get
            End Property

            Public Property Status() As String
                Set(ByVal Value As String)
                    myStatus = Value
                End Set
                Get
                    Return myStatus
                End Get
            End Property

            Public Property TemporaryRescue() As String
                Set(ByVal Value As String)
                    myTemporaryRescue = Value
                End Set
                Get
                    Return myTemporaryRescue
                End Get
            End Property


            Public Property LevelPer() As String
                Set(ByVal Value As String)
                    myLevelPer = Value
                End Set
                Get
                    Return myLevelPer
                End Get
            End Property


            ''' <summary>
            ''' Every field starts at "", which lets Copy and Equals run on an untouched instance.
            ''' </summary>
            Public Sub New()
                myColor = ""
                myExist = ""
                myStatus = ""
                myTemporaryRescue = ""
                myLevelPer = ""
            End Sub


            ''' <summary>
            ''' All five members are strings, so this copy shares no mutable state with the
            ''' original.
            ''' </summary>
            Public Function Copy() As CTonerStatus
                Dim obj As New CTonerStatus
                With obj
                    .Color = Me.Color
                    .Exist = Me.Exist
                    .Status = Me.Status
                    .TemporaryRescue = Me.TemporaryRescue
                    .LevelPer = Me.LevelPer
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Ordinal, case-sensitive comparison of the five strings in declaration order,
            ''' returning False at the first difference.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CTonerStatus) As Boolean
                With objInfo
                    If Not Me.Color.Equals(.Color) Then Return False
                    If Not Me.Exist.Equals(.Exist) Then Return False
                    If Not Me.Status.Equals(.Status) Then Return False
                    If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                    If Not Me.LevelPer.Equals(.LevelPer) Then Return False

                End With
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Typed wrapper over CollectionBase for CTonerStatus, shaped like CFunctionStatusList so
        ''' XmlSerializer can write it through the indexer and read it back through Add.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CTonerStatusList
            Inherits CollectionBase

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Out-of-range indexes throw from the underlying list; the getter's DirectCast
            ''' requires the stored entry to be a CTonerStatus.
            ''' </summary>
            Default Public Property Item(ByVal index As Integer) As CTonerStatus
                Get
                    Return DirectCast(Me.List(index), CTonerStatus)
                End Get
                Set(ByVal Value As CTonerStatus)
                    Me.List(index) = Value
                End Set
            End Property


            ''' <summary>
            ''' Returns the new entry's index; a Nothing value is rejected by CollectionBase's
            ''' default validation.
            ''' </summary>
            Public Function Add(ByVal value As CTonerStatus) As Integer
                Return (Me.List.Add(value))
            End Function


            ''' <summary>
            ''' Finds only the same instance, since CTonerStatus does not override
            ''' Object.Equals(Object); a copied entry returns -1.
            ''' </summary>
            Public Function IndexOf(ByVal value As CTonerStatus) As Integer
                Return (Me.List.IndexOf(value))
            End Function


            ''' <summary>
            ''' Valid positions run from 0 to Count; later entries shift up one place.
            ''' </summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
                Me.List.Insert(index, value)
            End Sub


            ''' <summary>
            ''' Matches by reference like IndexOf; removing an absent instance leaves the list
            ''' unchanged.
            ''' </summary>
            Public Sub Remove(ByVal value As CTonerStatus)
                Me.List.Remove(value)
            End Sub

            ''' <summary>
            ''' Reference match, so a value-equal copy gives False.
            ''' </summary>
            Public Function Contains(ByVal value As CTonerStatus) As Boolean
                Return (Me.List.Contains(value))
            End Function

            ''' <summary>
            ''' Copies each toner entry through its own Copy, keeping the original order.
            ''' </summary>
            Public Function Copy() As CTonerStatusList
                Dim obj As New CTonerStatusList
                For i As Integer = 0 To Me.Count - 1
                    obj.Add(Me.Item(i).Copy)
                Next
                Return obj
            End Function

            ''' <summary>
            ''' Order-sensitive, element-by-element comparison after the Nothing and Count checks;
            ''' two empty lists compare equal.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
                Next
                Return True
            End Function

        End Class


        ''' <summary>
        ''' Three free-text fields; the serializer writes them under the PartStatus namespace.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CKeyDevice

            Private myType As String
            Private myStatus As String
            Private myInstalled As String

            Public Property Type() As String
                Set(ByVal Value As String)
                    myType = Value
                End Set
                Get
                    Return myType
                End Get
            End Property

            Public Property Status() As String
                Set(ByVal Value As String)
                    myStatus = Value
                End Set
                Get
                    Return myStatus
                End Get
            End Property

            Public Property Installed() As String
                Set(ByVal Value As String)
                    myInstalled = Value
                End Set
                Get
                    Return myInstalled
                End Get
            End Property

            ''' <summary>
            ''' Empty strings rather than Nothing keep Copy and Equals from throwing on a new
            ''' instance.
            ''' </summary>
            Public Sub New()
                myType = ""
                myStatus = ""
                myInstalled = ""
            End Sub

            ''' <summary>
            ''' Only string members, so copying references gives an independent object.
            ''' </summary>
            Public Function Copy() As CKeyDevice
                Dim obj As New CKeyDevice
                With obj
                    .Type = Me.Type
                    .Status = Me.Status
                    .Installed = Me.Installed
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Type, then Status, then Installed; the first mismatch returns False, and a Nothing
            ''' argument throws NullReferenceException.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CKeyDevice) As Boolean
                With objInfo
                    If Not Me.Type.Equals(.Type) Then Return False
                    If Not Me.Status.Equals(.Status) Then Return False
                    If Not Me.Installed.Equals(.Installed) Then Return False
                End With
                Return True
            End Function


        End Class

        ''' <summary>
        ''' One output tray entry; COutputTrayStatusList collects these.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class COutputTray

            Private myType As String
            Private myStatus As String

            Public Property Type() As String
                Set(ByVal Value As String)
                    myType = Value
                End Set
                Get
                    Return myType
                End Get
            End Property

            Public Property Status() As String
                Set(ByVal Value As String)
                    myStatus = Value
                End Set
                Get
                    Return myStatus
                End Get
            End Property

            ''' <summary>
            ''' Both fields start at "" so Copy and Equals can call Equals on them safely from the
            ''' start.
            ''' </summary>
            Public Sub New()
                myType = ""
                myStatus = ""
            End Sub

            ''' <summary>
            ''' Two string members copied by reference, which is enough because strings cannot be
            ''' changed in place.
            ''' </summary>
            Public Function Copy() As COutputTray
                Dim obj As New COutputTray
                With obj
                    .Type = Me.Type
                    .Status = Me.Status
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Ordinal, case-sensitive comparison of Type and then Status.
            ''' </summary>
            Public Function Equals(ByVal objInfo As COutputTray) As Boolean
                With objInfo
                    If Not Me.Type.Equals(.Type) Then Return False
                    If Not Me.Status.Equals(.Status) Then Return False
                End With
                Return True
            End Function

        End Class

        ''' <summary>
        ''' Typed collection of COutputTray entries, laid out like the other lists so XmlSerializer
        ''' can use its indexer and Add.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class COutputTrayStatusList
            Inherits CollectionBase

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Index must be in 0 to Count - 1; the getter's DirectCast requires a COutputTray
            ''' entry.
            ''' </summary>
            Default Public Property Item(ByVal index As Integer) As COutputTray
                Get
                    Return DirectCast(Me.List(index), COutputTray)
                End Get
                Set(ByVal Value As COutputTray)
                    Me.List(index) = Value
                End Set
            End Property


            ''' <summary>
            ''' Returns the index of the appended tray; Nothing is refused by CollectionBase's
            ''' default validation.
            ''' </summary>
            Public Function Add(ByVal value As COutputTray) As Integer
                Return (Me.List.Add(value))
            End Function


            ''' <summary>
            ''' Reference match only, as COutputTray does not override Object.Equals(Object).
            ''' </summary>
            Public Function IndexOf(ByVal value As COutputTray) As Integer
                Return (Me.List.IndexOf(value))
            End Function


            ''' <summary>
            ''' Inserting at Count appends; earlier positions keep their entries.
            ''' </summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
                Me.List.Insert(index, value)
            End Sub


            ''' <summary>
            ''' Removes the first matching instance by reference; a missing instance is ignored.
            ''' </summary>
            Public Sub Remove(ByVal value As COutputTray)
                Me.List.Remove(value)
            End Sub

            ''' <summary>
            ''' True only when this exact instance is stored.
            ''' </summary>
            Public Function Contains(ByVal value As COutputTray) As Boolean
                Return (Me.List.Contains(value))
            End Function

            ''' <summary>
            ''' Builds a new list of per-tray copies in the same order; an empty list copies to an
            ''' empty list.
            ''' </summary>
            Public Function Copy() As COutputTrayStatusList
                Dim obj As New COutputTrayStatusList
                For i As Integer = 0 To Me.Count - 1
                    obj.Add(Me.Item(i).Copy)
                Next
                Return obj
            End Function

            ''' <summary>
            ''' Same rules as the other lists: Nothing or unequal Count gives False, then positions
            ''' are compared one by one, so reordering trays makes the lists unequal.
            ''' </summary>
            Public Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
                Next
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Two free-text fields, Modem and Controller, serialized under the PartStatus namespace.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CRds

            Private myModem As String
            Private myController As String

            Public Property Modem() As String
                Set(ByVal Value As String)
                    myModem = Value
                End Set
                Get
                    Return myModem
                End Get
            End Property

            Public Property Controller() As String
                Set(ByVal Value As String)
                    myController = Value
                End Set
                Get
                    Return myController
                End Get
            End Property


            ''' <summary>
            ''' Both start at "" so a new instance can be copied and compared without a Nothing
            ''' check.
            ''' </summary>
            Public Sub New()
                myModem = ""
                myController = ""
            End Sub


            ''' <summary>
            ''' String members only, so this is already a full copy.
            ''' </summary>
            Public Function Copy() As CRds
                Dim obj As New CRds
                With obj
                    .Modem = Me.Modem
                    .Controller = Me.Controller
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Modem is checked before Controller; either mismatch returns False.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CRds) As Boolean
                With objInfo
                    If Not Me.Modem.Equals(.Modem) Then Return False
                    If Not Me.Controller.Equals(.Controller) Then Return False
                End With
                Return True
            End Function


        End Class


        ''' <summary>
        ''' Type plus three state fields, all kept as unparsed text.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CAdfStatus

            Private myType As String
            Private myPaperExist As String
            Private myOpen As String
            Private myTemporaryRescue As String

            Public Property Type() As String
                Set(ByVal Value As String)
                    myType = Value
                End Set
                Get
                    Return myType
                End Get
            End Property

            Public Property PaperExist() As String
                Set(ByVal Value As String)
                    myPaperExist = Value
                End Set
                Get
                    Return myPaperExist
                End Get
            End Property

            Public Property Open() As String
                Set(ByVal Value As String)
                    myOpen = Value
                End Set
                Get
                    Return myOpen
                End Get
            End Property

            Public Property TemporaryRescue() As String
                Set(ByVal Value As String)
                    myTemporaryRescue = Value
                End Set
                Get
                    Return myTemporaryRescue
                End Get
            End Property

            ''' <summary>
            ''' All four fields start at "", so Copy and Equals work on an untouched instance.
            ''' </summary>
            Public Sub New()
                myType = ""
                myPaperExist = ""
                myOpen = ""
                myTemporaryRescue = ""
            End Sub

            ''' <summary>
            ''' Copies the four strings by reference, which gives an independent object because
            ''' strings are immutable.
            ''' </summary>
            Public Function Copy() As CAdfStatus
                Dim obj As New CAdfStatus
                With obj
                    .Type = Me.Type
                    .PaperExist = Me.PaperExist
                    .Open = Me.Open
                    .TemporaryRescue = Me.TemporaryRescue
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Compares Type, PaperExist, Open and TemporaryRescue in that order, stopping at the
            ''' first difference.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean
                With objInfo
                    If Not Me.Type.Equals(.Type) Then Return False
                    If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                    If Not Me.Open.Equals(.Open) Then Return False
                    If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                End With
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Same state fields as CAdfStatus minus Type; the two are separate types and are never
        ''' compared with each other.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CPlaten

            Private myPaperExist As String
            Private myOpen As String
            Private myTemporaryRescue As String

            Public Property PaperExist() As String
                Set(ByVal Value As String)
                    myPaperExist = Value
                End Set
                Get
                    Return myPaperExist
                End Get
            End Property

            Public Property Open() As String
                Set(ByVal Value As String)
                    myOpen = Value
                End Set
                Get
                    Return myOpen
                End Get
            End Property

            Public Property TemporaryRescue() As String
                Set(ByVal Value As String)
                    myTemporaryRescue = Value
                End Set
                Get
                    Return myTemporaryRescue
                End Get
            End Property

            ''' <summary>
            ''' Empty-string defaults keep the Equals calls below from hitting Nothing on a new
            ''' instance.
            ''' </summary>
            Public Sub New()
                myPaperExist = ""
                myOpen = ""
                myTemporaryRescue = ""
            End Sub

            ''' <summary>
            ''' Three strings copied by reference, giving an independent object.
            ''' </summary>
            Public Function Copy() As CPlaten
                Dim obj As New CPlaten
                With obj
                    .PaperExist = Me.PaperExist
                    .Open = Me.Open
                    .TemporaryRescue = Me.TemporaryRescue
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Ordinal, case-sensitive comparison of the three fields; a Nothing argument throws
            ''' NullReferenceException.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CPlaten) As Boolean
                With objInfo
                    If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                    If Not Me.Open.Equals(.Open) Then Return False
                    If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                End With
                Return True
            End Function
        End Class
        ''' <summary>
        ''' Declared ahead of CFeedTrayStatus, which is allowed since type order within a namespace
        ''' does not matter in VB.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CFeedTrayStatusList
            Inherits CollectionBase

            Public Sub New()
            End Sub

            ''' <summary>
            ''' The getter's DirectCast requires a CFeedTrayStatus entry; indexes outside 0 to Count
            ''' - 1 throw.
            ''' </summary>
            Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
                Get
                    Return DirectCast(Me.List(index), CFeedTrayStatus)
                End Get
                Set(ByVal Value As CFeedTrayStatus)
                    Me.List(index) = Value
                End Set
            End Property


            ''' <summary>
            ''' Returns the appended entry's index; Nothing is rejected by CollectionBase's default
            ''' validation.
            ''' </summary>
            Public Function Add(ByVal value As CFeedTrayStatus) As Integer
                Return (Me.List.Add(value))
            End Function


            ''' <summary>
            ''' Reference match only, since CFeedTrayStatus does not override Object.Equals(Object).
            ''' </summary>
            Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
                Return (Me.List.IndexOf(value))
            End Function


            ''' <summary>
            ''' Positions 0 to Count are accepted; later entries shift up.
            ''' </summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
                Me.List.Insert(index, value)
            End Sub


            ''' <summary>
            ''' Removes the first occurrence of this instance; an absent one leaves the list
            ''' unchanged.
            ''' </summary>
            Public Sub Remove(ByVal value As CFeedTrayStatus)
                Me.List.Remove(value)
            End Sub


            ''' <summary>
            ''' True only for the exact stored instance.
            ''' </summary>
            Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
                Return (Me.List.Contains(value))
            End Function

            ''' <summary>
            ''' Each element's Copy also copies its PaperSize, so the new list shares no tray or
            ''' paper-size objects with this one.
            ''' </summary>
            Public Function Copy() As CFeedTrayStatusList
                Dim obj As New CFeedTrayStatusList
                For i As Integer = 0 To Me.Count - 1
                    obj.Add(Me.Item(i).Copy)
                Next
                Return obj
            End Function

            ''' <summary>
            ''' Order-sensitive pairwise comparison that reaches down through each tray's PaperSize
            ''' and its Dimension.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
                Next
                Return True
            End Function
        End Class

        ''' <summary>
        ''' A feed tray entry whose paper size is a nested object rather than a string.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CFeedTrayStatus

            Private myType As String
            Private myName As String
            Private myPaperStatus As String
            ''' <summary>
            ''' Nested object: Copy and Equals call into it, so it must not be set to Nothing before
            ''' either runs.
            ''' </summary>
            Private myPaperSize As CTrayStatusPaperSize
            Private myPaperType As String
            Private myRemain As String
            Private myTemporaryRescue As String


            Public Property Type() As String
                Set(ByVal Value As String)
                    myType = Value
                End Set
                Get
                    Return myType
                End Get
            End Property


            Public Property Name() As String
                Set(ByVal Value As String)
                    myName = Value
                End Set
                Get
                    Return myName
                End Get
            End Property

            Public Property PaperStatus() As String
                Set(ByVal Value As String)
                    myPaperStatus = Value
                End Set
                Get
                    Return myPaperStatus
                End Get
            End Property

            Public Property PaperSize() As CTrayStatusPaperSize
                Set(ByVal Value As CTrayStatusPaperSize)
                    myPaperSize = Value
                End Set
                Get
                    Return myPaperSize
                End Get
            End Property

            Public Property PaperType() As String
                Set(ByVal Value As String)
                    myPaperType = Value
                End Set
                Get
                    Return myPaperType
                End Get
            End Property

            ''' <summary>
            ''' Remain is text, so Equals compares it as a string: "10" and "010" differ.
            ''' </summary>
            Public Property Remain() As String
                Set(ByVal Value As String)
                    myRemain = Value
                End Set
                Get
                    Return myRemain
                End Get
            End Property

            Public Property TemporaryRescue() As String
                Set(ByVal Value As String)
                    myTemporaryRescue = Value
                End Set
                Get
                    Return myTemporaryRescue
                End Get
            End Property

            ''' <summary>
            ''' myPaperSize gets a fresh CTrayStatusPaperSize so Copy and Equals can reach it on a
            ''' new instance.
            ''' </summary>
            Public Sub New()
                myType = ""
                myName = ""
                myPaperStatus = ""
                myPaperSize = New CTrayStatusPaperSize
                myPaperType = ""
                myRemain = ""
                myTemporaryRescue = ""
            End Sub


            ''' <summary>
            ''' Strings are shared and PaperSize is replaced by its own Copy, so editing the copy's
            ''' paper size leaves this tray's untouched.
            ''' </summary>
            Public Function Copy() As CFeedTrayStatus
                Dim obj As New CFeedTrayStatus
                With obj
                    .Type = Me.Type
                    .Name = Me.Name
                    .PaperStatus = Me.PaperStatus
                    .PaperSize = Me.PaperSize.Copy
                    .PaperType = Me.PaperType
                    .Remain = Me.Remain
                    .TemporaryRescue = Me.TemporaryRescue
                End With
                Return obj
            End Function

            ''' <summary>
            ''' Compares fields in declaration order; PaperSize is compared through
            ''' CTrayStatusPaperSize.Equals, which in turn compares the size code, dimension and
            ''' feed direction.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
                With objInfo
                    If Not Me.Type.Equals(.Type) Then Return False
                    If Not Me.Name.Equals(.Name) Then Return False
                    If Not Me.PaperStatus.Equals(.PaperStatus) Then Return False
                    If Not Me.PaperSize.Equals(.PaperSize) Then Return False
                    If Not Me.PaperType.Equals(.PaperType) Then Return False
                    If Not Me.Remain.Equals(.Remain) Then Return False
                    If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
                End With
                Return True
            End Function
        End Class


        ''' <summary>
        ''' Paper size reported for a tray: a size code, a Dimension object and a feed direction.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.PartStatus")> _
        Public Class CTrayStatusPaperSize
            Private mySizeCode As String
            ''' <summary>
            ''' Nested object handled through its own Copy and Equals; the constructor gives it a
            ''' new instance so neither call starts on Nothing.
            ''' </summary>
            Private myDimension As Common.CCommonDimension
            Private myFeedDirection As String

            Public Property SizeCode() As String
                Set(ByVal Value As String)
                    mySizeCode = Value
                End Set
                Get
                    Return mySizeCode
                End Get
            End Property

            Public Property Dimension() As Common.CCommonDimension
                Set(ByVal Value As Common.CCommonDimension)
                    myDimension = Value
                End Set
                Get
                    Return myDimension
                End Get
            End Property

            Public Property FeedDirection() As String
                Set(ByVal Value As String)
                    myFeedDirection = Value
                End Set
                Get
                    Return myFeedDirection
                End Get
            End Property

            ''' <summary>
            ''' Defaults keep Copy and Equals from meeting Nothing on a new instance.
            ''' </summary>
            Public Sub New()
                mySizeCode = ""
                myDimension = New Common.CCommonDimension
                myFeedDirection = ""
            End Sub
            ''' <summary>
            ''' SizeCode and FeedDirection are shared strings, while Dimension is replaced by its
            ''' own Copy.
            ''' </summary>
            Public Function Copy() As CTrayStatusPaperSize
                Dim obj As New CTrayStatusPaperSize
                With obj
                    .SizeCode = Me.SizeCode
                    .Dimension = Me.Dimension.Copy
                    .FeedDirection = Me.FeedDirection
                End With
                Return obj
            End Function
            ''' <summary>
            ''' Returns False at the first differing member; how far the Dimension comparison goes
            ''' depends on that type's Equals.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
                With objInfo
                    If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                    If Not Me.Dimension.Equals(.Dimension) Then Return False
                    If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
                End With

                Return True
            End Function
        End Class

    End Namespace

#Region " CPowerStatus"

    Namespace Status

        ''' <summary>
        ''' Power-related state serialized under the Status namespace instead of PartStatus.
        ''' </summary>
        <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Status")> _
        Public Class CPowerStatus

            ''' <summary>
            ''' Three states kept as free text; nothing maps them to Boolean values, so Equals
            ''' compares the raw strings.
            ''' </summary>
            Private mySubPower As String
            Private mySleep As String
            Private myLowPower As String

            Public Property SubPower() As String
                Set(ByVal Value As String)
                    mySubPower = Value
                End Set
                Get
                    Return mySubPower
                End Get
            End Property

            Public Property Sleep() As String
                Set(ByVal Value As String)
                    mySleep = Value
                End Set
                Get
                    Return mySleep
                End Get
            End Property


            Public Property LowPower() As String
                Set(ByVal Value As String)
                    myLowPower = Value
                End Set
                Get
                    Return myLowPower
                End Get
            End Property

            ''' <summary>
            ''' All three start at "" so Copy and Equals can run right after construction.
            ''' </summary>
            Public Sub New()
                mySubPower = ""
                mySleep = ""
                myLowPower = ""
            End Sub

            ''' <summary>
            ''' Strings only, so the copy is fully independent.
            ''' </summary>
            Public Function Copy() As CPowerStatus
                Dim obj As New CPowerStatus
                With obj
                    .SubPower = Me.SubPower
                    .Sleep = Me.Sleep
                    .LowPower = Me.LowPower
                End With
                Return obj
            End Function

            ''' <summary>
            ''' SubPower, Sleep and LowPower are compared in that order with ordinal, case-sensitive
            ''' matching; a Nothing argument throws NullReferenceException.
            ''' </summary>
            Public Function Equals(ByVal objInfo As CPowerStatus) As Boolean
                With objInfo
                    If Not Me.SubPower.Equals(.SubPower) Then Return False
                    If Not Me.Sleep.Equals(.Sleep) Then Return False
                    If Not Me.LowPower.Equals(.LowPower) Then Return False
                End With
                Return True
            End Function
        End Class

    End Namespace

#End Region


End Namespace
