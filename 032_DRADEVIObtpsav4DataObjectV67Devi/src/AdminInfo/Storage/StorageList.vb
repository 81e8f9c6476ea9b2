Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' Collection of RAM information about Device
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase
		''' <summary>
		''' XmlSerializer treats this type as a collection through this integer indexer and the
		''' single-argument Add, so both must stay public with these signatures. An index outside 0
		''' to Count - 1 throws ArgumentOutOfRangeException.
		''' </summary>
		Public Default Property Item(ByVal index As Integer) As CRam
			Get
				Return CType(List(index), CRam)
			End Get
			Set(ByVal Value As CRam)
				' CollectionBase validation rejects Nothing here and in Add and Insert, so every
				' stored element is non-null. Copy and Equals rely on that.
				List(index) = Value
			End Set
		End Property
		''' <summary>
		''' Returns the zero-based position the item was stored at, which equals the old Count.
		''' </summary>
		Public Function Add(ByVal value As CRam) As Integer
			Return List.Add(value)
		End Function
		Public Function IndexOf(ByVal value As CRam) As Integer
			Return List.IndexOf(value)
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
			List.Insert(index, value)
		End Sub
		''' <summary>
		''' CollectionBase throws ArgumentException when value is not in the list, rather than
		''' ignoring it.
		''' </summary>
		Public Sub Remove(ByVal value As CRam)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CRam) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>
        ''' Copy
        ''' Purpose:             Copy value to new object
        ''' Return value:        New object 
        ''' </summary>
        Public Function Copy() As CRamList
            Dim newCTD As CRamList = New CRamList()
            Dim i As Integer
            ' Each element is copied with its own Copy, so the new list holds no CRam instance
            ' that this list holds.
            For i = 0 To Count - 1
                newCTD.Add(Me.Item(i).Copy())
            Next
            Return newCTD
        End Function

        ''' <summary>
		''' Equals                               
		''' Purpose:     Checks with other CRamList object which is equal value or not.                       
		''' Param:        
		'''             objInfo : An CRamList object                
		''' Return value: True if equal or False                      
		''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean
            'detect null
            If objInfo Is Nothing Then
                ' A Nothing argument compares unequal instead of throwing.
                Return False
            End If
            'detects count
            If objInfo.Count <> Me.Count Then
                ' This overload does not override Object.Equals, so code that holds the list as
                ' Object still compares references.
                Return False
            End If
            'detects each member
            Dim i As Integer
            ' The comparison is positional: the same items in another order are unequal, and two
            ' empty lists are equal.
            For i = 0 To Me.Count - 1
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Class CStorage holds the RAM list
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminInfo.Storage")> _
    Public Class CStorage
        Private myRamList As CRamList
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property
        ''' <summary>
        ''' Create instance
        ''' </summary>
        Public Sub New()
            ' A new instance starts with an empty list rather than Nothing, so Copy and Equals
            ' work on it at once. Setting RamList to Nothing makes both of them throw.
            myRamList = New CRamList()
        End Sub
        ''' <summary>
        ''' Copy
        ''' Purpose:             Copy value to new object
        ''' Return value:        New object 
        ''' </summary>
        Public Function Copy() As CStorage
            Dim newObj As CStorage = New CStorage()
            With newObj
                .RamList = Me.RamList.Copy()
            End With
            Return newObj

        End Function
        ''' <summary>
        '''  Equals compares all member values between 2 CStorage instances
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            ' Unlike CRamList.Equals, a Nothing argument is not handled here and throws
            ' NullReferenceException.
            With objInfo
                If Not Me.RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Class CStorageInf holds information of storage
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        Private myStorage As CStorage
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property
        Private myHardDiskList As CHardDiskList
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
        ''' <summary>
        ''' Create instance
        ''' </summary>
        Public Sub New()
            ' Both parts start non-null so Copy and Equals can call through them without checks.
            myStorage = New CStorage()
            myHardDiskList = New CHardDiskList()
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim _newObj As CStorageInf = New CStorageInf()
            With _newObj
                .Storage = Me.Storage.Copy()
                .HardDiskList = Me.HardDiskList.Copy()
            End With
            Return _newObj
        End Function
        ''' <summary>
        '''  Equals compares all member values between 2 StorageInf instances
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' Storage is compared before HardDiskList, and the first difference returns False.
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
