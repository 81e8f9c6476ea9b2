' Holds device administration data as XML-serializable objects. It covers per-paper-size, copy,
' mode, print, scan/fax and total counter entries that pair a label with a count kept as text,
' typed collections of the size and mode entries, a wrapper that pairs storage with a hard disk
' list, and a certificate body with nine fields. Every non-collection class starts its strings at
' "" and its nested objects as new instances, so Copy and Equals can call members on them without
' null checks. Copy builds a fresh object field by field and calls nested Copy methods. Equals
' compares field by field and returns at the first mismatch. GetByType is the one lookup, turning
' a size code enum value into a numeric count.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminInfo.Certificate
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminInfo.Storage

Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' One per-size counter entry with four text fields. The XmlType attribute places the
	''' serialized type in the given XML namespace, so a reader must use that same namespace to map
	''' it back.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CBySizeCounterInfo
		''' <summary>
		''' These twenty names run from CustomPaper1 to CustomPaper20. EComSizeCode has no matching
		''' members, so GetByType cannot look up entries whose SizeCode holds one of these names.
		''' </summary>
		Public Const CUSTOMPAPER1 As String = "CustomPaper1" 
		Public Const CUSTOMPAPER2 As String = "CustomPaper2" 
		Public Const CUSTOMPAPER3 As String = "CustomPaper3" 
		Public Const CUSTOMPAPER4 As String = "CustomPaper4" 
		Public Const CUSTOMPAPER5 As String = "CustomPaper5" 
		Public Const CUSTOMPAPER6 As String = "CustomPaper6" 
		Public Const CUSTOMPAPER7 As String = "CustomPaper7" 
		Public Const CUSTOMPAPER8 As String = "CustomPaper8" 
		Public Const CUSTOMPAPER9 As String = "CustomPaper9" 
		Public Const CUSTOMPAPER10 As String = "CustomPaper10" 
		Public Const CUSTOMPAPER11 As String = "CustomPaper11" 
		Public Const CUSTOMPAPER12 As String = "CustomPaper12" 
		Public Const CUSTOMPAPER13 As String = "CustomPaper13" 
		Public Const CUSTOMPAPER14 As String = "CustomPaper14" 
		Public Const CUSTOMPAPER15 As String = "CustomPaper15" 
		Public Const CUSTOMPAPER16 As String = "CustomPaper16" 
		Public Const CUSTOMPAPER17 As String = "CustomPaper17" 
		Public Const CUSTOMPAPER18 As String = "CustomPaper18" 
		Public Const CUSTOMPAPER19 As String = "CustomPaper19" 
		Public Const CUSTOMPAPER20 As String = "CustomPaper20" 

        Private myIndex As String
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

        Private mySizeCode As String
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property

        Private myPaperType As String
		Public Property PaperType() As String
			Get
				Return myPaperType
			End Get
			Set(ByVal Value As String)
				myPaperType = Value
			End Set
		End Property

        ''' <summary>
        ''' The count is stored as text. GetByType turns it into a number with Convert.ToInt64, so
        ''' an entry can be looked up only if its count is a decimal integer string.
        ''' </summary>
        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = value
			End Set
		End Property
		''' <summary>
		''' Every field starts as "" rather than Nothing, because Equals calls .Equals on each
		''' field. If a caller later sets any property to Nothing, Equals on this object throws
		''' NullReferenceException.
		''' </summary>
		Public Sub New()
			myIndex = ""
			mySizeCode = ""
			myPaperType = ""
			myCount = ""
		End Sub
		''' <summary>
		''' Strings are immutable, so copying the four references gives a copy that changes
		''' independently of the source.
		''' </summary>
		Public Function Copy() As CBySizeCounterInfo
			Dim oObj As CBySizeCounterInfo = New CBySizeCounterInfo
			With oObj
				.Index			= Me.Index
				.SizeCode		= Me.SizeCode
				.PaperType		= Me.PaperType
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		''' <summary>
		''' Compares Index, SizeCode, PaperType and Count with String.Equals, which is ordinal and
		''' case-sensitive, and returns False at the first difference. objInfo must not be Nothing.
		''' This is an Overloads and not an override of Object.Equals, so the collection's IndexOf,
		''' Contains and Remove still match by reference.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
			With objInfo
				If (Not Me.Index.Equals(.Index)) Then
					Return False  
				End If  
				If (Not Me.SizeCode.Equals(.SizeCode)) Then
					Return False  
				End If  
				If (Not Me.PaperType.Equals(.PaperType)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class

	'Collectionクラス定義
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CBySizeCounterInfoList
		Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' GetByType matches these members by their ToString name. A member such as In8_1_2x11
        ''' finds only entries whose SizeCode is exactly "In8_1_2x11", so renaming a member changes
        ''' which entries it finds.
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
            Unknown
        End Enum

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Typed indexer over the CollectionBase list. An index outside 0 to Count - 1 raises
		''' ArgumentOutOfRangeException.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
			Get
				Return CType(MyBase.List(index), CBySizeCounterInfo)
			End Get
			Set(ByVal Value As CBySizeCounterInfo)
				MyBase.List(index) = Value
			End Set
		End Property

		''' <summary>
		''' Returns the zero-based position of the appended entry, which equals the old Count.
		''' </summary>
		Public Function Add(ByVal Value As CBySizeCounterInfo) As Integer
			Return MyBase.List.Add(value)
		End Function

		''' <summary>
		''' The base list's IndexOf uses Object.Equals, which this class's typed Equals overload
		''' does not replace. An equal-valued but separate entry therefore returns -1.
		''' </summary>
		Public Function IndexOf( _
		ByVal value As CBySizeCounterInfo) As Integer
			Return MyBase.List.IndexOf(value)
		End Function

		Public Sub Insert( _
		ByVal index As Integer, _
		ByVal Value As CBySizeCounterInfo)
			MyBase.List.Insert(index, Value)
		End Sub

		''' <summary>
		''' Removes the first entry that is the same instance as Value. A value-equal copy is not
		''' removed.
		''' </summary>
		Public Sub Remove( _
		ByVal Value As CBySizeCounterInfo)
			MyBase.List.Remove(Value)
		End Sub

		''' <summary>
		''' Like IndexOf, this matches by instance identity, not by field values.
		''' </summary>
		Public Function Contains( _
		ByVal Value As CBySizeCounterInfo) As Boolean
			Return MyBase.List.Contains(Value)
		End Function
		''' <summary>
		''' Makes a deep copy. Each entry is copied through its own Copy and added in the same
		''' order, so indexes stay aligned. An empty list gives an empty copy, and a Nothing entry
		''' would throw.
		''' </summary>
		Public Function Copy() As CBySizeCounterInfoList
			Dim oObj As New CBySizeCounterInfoList

			Dim idx As Integer
			For idx = 0 To Count -1
				oObj.Add(Item(idx).Copy)    
			Next idx

			Return oObj
		End Function
		''' <summary>
		''' Returns False for Nothing or for a different count, then compares entries position by
		''' position. Order matters: entries A4,A3 compared with A3,A4 are unequal even though they
		''' hold the same data.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
			If (objInfo Is Nothing) Then
				Return False  
			End If  
			If (Not objInfo.Count.Equals(Me.Count)) Then
				Return False
			End If
			Dim idx As Integer
			For idx = 0 To Count -1
				If (Not objInfo.Item(idx).Equals(Me.Item(idx))) Then
					Return False  
				End If  
			Next idx
			Return True  
		End Function
		''' <summary>
		''' Converts the enum value to its name and returns the count of the first entry whose
		''' SizeCode equals that name. Example: for EComSizeCode.A4 the name is "A4"; an entry with
		''' SizeCode "A4" and Count "1520" returns 1520. When no entry matches, the result is -1,
		''' and with duplicates the earliest entry wins. A Count of "" raises FormatException, and
		''' Nothing converts to 0.
		''' </summary>
		Public Function GetByType(ByVal _Type As CBySizeCounterInfoList.EComSizeCode) As Long
			Dim sType As String = _Type.ToString
			Dim idx As Integer
			For idx = 0 To Count - 1
				If (Item(idx).SizeCode.Equals(sType) = True) Then
					Return Convert.ToInt64(Item(idx).Count)
				End If
			Next idx
			Return -1
		End Function
	End Class

	''' <summary>
	''' Copy counter entry that pairs a Type label with a text Count. It follows the same
	''' initialize, Copy and Equals pattern as the per-size entry.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CCopyCounterInfo
        Private myType As String
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property
		''' <summary>
		''' Both strings start as "" so that Equals can dereference them.
		''' </summary>
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub
		Public Function Copy() As CCopyCounterInfo
			Dim oObj As CCopyCounterInfo = New CCopyCounterInfo
			With oObj
				.Type			= Me.Type
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		''' <summary>
		''' Compares Type and then Count, ordinal and case-sensitive. objInfo must not be Nothing,
		''' and a Nothing field on this instance throws.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
			With objInfo
				If (Not Me.Type.Equals(.Type)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class

	''' <summary>
	''' Mode counter entry with the same Type and Count shape as the copy counter.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CModeCounterInfo
        Private myType As String
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub
		Public Function Copy() As CModeCounterInfo
			Dim oObj As CModeCounterInfo = New CModeCounterInfo
			With oObj
				.Type			= Me.Type
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
			With objInfo
				If (Not Me.Type.Equals(.Type)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class

	'Collectionクラス定義
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CModeCounterInfoList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' Typed CollectionBase list of mode counter entries. It has the same indexer, lookup and
		''' reference-identity semantics as the per-size list, but no GetByType.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
			Get
				Return CType(MyBase.List(index), CModeCounterInfo)
			End Get
			Set(ByVal Value As CModeCounterInfo)
				MyBase.List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal Value As CModeCounterInfo) As Integer
			Return MyBase.List.Add(Value)
		End Function

		Public Function IndexOf( _
		ByVal value As CModeCounterInfo) As Integer
			Return MyBase.List.IndexOf(value)
		End Function

		Public Sub Insert( _
		ByVal index As Integer, _
		ByVal Value As CModeCounterInfo)
			MyBase.List.Insert(index, Value)
		End Sub

		Public Sub Remove( _
		ByVal Value As CModeCounterInfo)
			MyBase.List.Remove(Value)
		End Sub

		Public Function Contains( _
		ByVal Value As CModeCounterInfo) As Boolean
			Return MyBase.List.Contains(Value)
		End Function

		''' <summary>
		''' Deep copy that keeps entry order by calling each entry's Copy.
		''' </summary>
		Public Function Copy() As CModeCounterInfoList
			Dim oObj As New CModeCounterInfoList

			Dim idx As Integer
			For idx = 0 To Count -1
				oObj.Add(Item(idx).Copy)    
			Next idx

			Return oObj
		End Function
		''' <summary>
		''' Returns False for Nothing or a different count, then compares entries by position, so
		''' reordering makes the lists unequal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
			If (objInfo Is Nothing) Then
				Return False  
			End If  
			If (Not objInfo.Count.Equals(Me.Count)) Then
				Return False
			End If
			Dim idx As Integer
			For idx = 0 To Count -1
				If (Not objInfo.Item(idx).Equals(Me.Item(idx))) Then
					Return False  
				End If  
			Next idx
			Return True  
		End Function
	End Class

	''' <summary>
	''' Print counter entry; Type and Count are both text.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CPrintCounterInfo
        Private myType As String
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub
		Public Function Copy() As CPrintCounterInfo
			Dim oObj As CPrintCounterInfo = New CPrintCounterInfo
			With oObj
				.Type			= Me.Type
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
			With objInfo
				If (Not Me.Type.Equals(.Type)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class

	''' <summary>
	''' Scan/fax counter entry using the same two-field pattern.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CScanFaxCounterInfo
        Private myType As String
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub
		Public Function Copy() As CScanFaxCounterInfo
			Dim oObj As CScanFaxCounterInfo = New CScanFaxCounterInfo
			With oObj
				.Type			= Me.Type
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
			With objInfo
				If (Not Me.Type.Equals(.Type)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class

	''' <summary>
	''' Total counter entry using the same two-field pattern.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CTotalCounterInfo
        Private myType As String
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

        Private myCount As String
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub
		Public Function Copy() As CTotalCounterInfo
			Dim oObj As CTotalCounterInfo = New CTotalCounterInfo
			With oObj
				.Type			= Me.Type
				.Count			= Me.Count
			End With
			Return oObj
		End Function
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
			With objInfo
				If (Not Me.Type.Equals(.Type)) Then
					Return False  
				End If  
				If (Not Me.Count.Equals(.Count)) Then
					Return False  
				End If  
			End With
			Return True  
		End Function
	End Class
End Namespace

Namespace AdminInfo
	''' <summary>
	''' Groups a storage object with a hard disk list under the AdminInfo XML namespace.
	''' </summary>
	<System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo")>  _
	Public Class CStorageInf
        Private myStorage As CStorage
		Public Property Storage() As CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal Value As CStorage)
				myStorage = Value
			End Set
		End Property

        Private myHardDiskList As CHardDiskList
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
        ''' <summary>
        ''' Both children are created up front because Copy and Equals call methods on them
        ''' directly.
        ''' </summary>
        Public Sub New()
            myStorage = New CStorage()
            myHardDiskList = New CHardDiskList()
        End Sub
        ''' <summary>
        ''' Delegates to each child's own Copy. If either property has been set to Nothing, this
        ''' throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim oObj As CStorageInf = New CStorageInf
            With oObj
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return oObj
        End Function
        ''' <summary>
        ''' Delegates to the children's Equals, checking Storage first, then HardDiskList. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If (Not Me.Storage.Equals(.Storage)) Then
                    Return False
                End If
                If (Not Me.HardDiskList.Equals(.HardDiskList)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Holds a certificate's body: seven text fields plus a validity object and a public key info
    ''' object.
    ''' </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV50.Device.AdminInfo")>  _
    Public Class CTbsCertificateInf
        Private myVersion As String
        Private myserialNumber As String
        Private mysignature As String
        Private myissuer As String
        Private myvalidity As CCertificateInfValidity
        Private mysubject As String
        Private mysubjectPublicKeyInfo As CSubjectPublicKeyInfo
        Private mysignatureAlgorithm As String
        Private mysignatureValue As String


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
                Return myserialNumber
            End Get
            Set(ByVal Value As String)
                myserialNumber = Value
            End Set
        End Property
        Public Property Signature() As String
            Get
                Return mysignature
            End Get
            Set(ByVal Value As String)
                mysignature = Value
            End Set
        End Property
        Public Property Issuer() As String
            Get
                Return myissuer
            End Get
            Set(ByVal Value As String)
                myissuer = Value
            End Set
        End Property
        Public Property Validity() As CCertificateInfValidity
            Get
                Return myvalidity
            End Get
            Set(ByVal Value As CCertificateInfValidity)
                myvalidity = Value
            End Set
        End Property
        Public Property Subject() As String
            Get
                Return mysubject
            End Get
            Set(ByVal Value As String)
                mysubject = Value
            End Set
        End Property
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mysubjectPublicKeyInfo
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
                mysubjectPublicKeyInfo = Value
            End Set
        End Property
        Public Property SignatureAlgorithm() As String
            Get
                Return mysignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mysignatureAlgorithm = Value
            End Set
        End Property
        Public Property SignatureValue() As String
            Get
                Return mysignatureValue
            End Get
            Set(ByVal Value As String)
                mysignatureValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings start as "" and the two nested objects are created new, so Copy and Equals can
        ''' dereference every field.
        ''' </summary>
        Public Sub New()
            myVersion = ""
            myserialNumber = ""
            mysignature = ""
            myissuer = ""
            myvalidity = New CCertificateInfValidity()
            mysubject = ""
            mysubjectPublicKeyInfo = New CSubjectPublicKeyInfo()
            mysignatureAlgorithm = ""
            mysignatureValue = ""
        End Sub
        ''' <summary>
        ''' Copies the strings directly and calls Copy on Validity and SubjectPublicKeyInfo, so the
        ''' clone shares no nested object with the source.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim oObj As CTbsCertificateInf = New CTbsCertificateInf
            With oObj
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
            Return oObj
        End Function
        ''' <summary>
        ''' Checks all nine fields in declaration order and returns False at the first difference.
        ''' The two nested fields use their own Equals. objInfo and every field must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If (Not Me.Version.Equals(.Version)) Then
                    Return False
                End If
                If (Not Me.SerialNumber.Equals(.SerialNumber)) Then
                    Return False
                End If
                If (Not Me.Signature.Equals(.Signature)) Then
                    Return False
                End If
                If (Not Me.Issuer.Equals(.Issuer)) Then
                    Return False
                End If
                If (Not Me.Validity.Equals(.Validity)) Then
                    Return False
                End If
                If (Not Me.Subject.Equals(.Subject)) Then
                    Return False
                End If
                If (Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo)) Then
                    Return False
                End If
                If (Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm)) Then
                    Return False
                End If
                If (Not Me.SignatureValue.Equals(.SignatureValue)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
