' Holds storage data as a tree of containers: CStorageInf owns a CStorage and a CHardDiskList,
' CStorage owns a CRamList, and CRamList is a typed list of CRam entries built on CollectionBase.
' At each level, Copy builds a new container and fills it with copies of its parts, and Equals
' compares part by part. A call at the top therefore walks down the whole tree. Constructors
' create empty parts, so a fresh object can be copied or compared at once. The XmlType attributes
' place all three types in one XML namespace for serialization.
Namespace AdminInfo.Storage

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Storage")> Public Class CRamList
        Inherits System.Collections.CollectionBase

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The index must be from 0 to Count - 1. The getter casts the stored item back to CRam.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRam

            Get
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set

        End Property

        ''' <summary>
        ''' Returns the zero-based position of the added item, which is the old Count.
        ''' </summary>
        Public Function Add(ByVal value As CRam) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CRam) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CRam)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean

            Return (List.Contains(value))

        End Function

        ''' <summary>
        ''' Builds a deep copy by calling Copy on each item in order, so every entry must be
        ''' non-Nothing. An empty list gives an empty new list.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim objInfo As New CRamList
            Dim i As Integer = 0
            While (i < Me.Count)
                objInfo.Add(Me.Item(i).Copy())
                i += 1
            End While
            Return objInfo
        End Function

        ''' <summary>
        ''' Two lists match only if they have the same count and the items at each position match,
        ''' so order matters. For example, lists [a, b] and [b, a] return False at i = 0.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            Equals = False

            If (objInfo Is Nothing) Then
                Return False
            End If

            ' Checking the count first keeps the loop from indexing past the end of the shorter
            ' list.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim i As Integer = 0
            While (i < Me.Count)
                ' The other list's item decides the comparison through its own Equals.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return False
                End If
                i += 1
            End While
            Return True

        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Storage")> Public Class CStorage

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
        ''' Starting with an empty list lets Copy and Equals run on a new instance without a Nothing
        ''' check.
        ''' </summary>
        Public Sub New()
            myRamList = New CRamList
        End Sub

        Public Function Copy() As CStorage
            Dim objInfo As New CStorage
            objInfo.RamList = Me.RamList.Copy()
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. A Nothing RamList on objInfo gives False through
        ''' CRamList.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If (Me.RamList.Equals(.RamList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Storage")> Public Class CStorageInf
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ''' <summary>
        ''' Both parts exist from construction, which Copy and Equals rely on.
        ''' </summary>
        Public Sub New()
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            objInfo.Storage = Me.Storage.Copy()
            objInfo.HardDiskList = Me.HardDiskList.Copy()
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Storage first, then HardDiskList. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If (Me.Storage.Equals(.Storage) = False) Then
                    Return False
                End If
                If (Me.HardDiskList.Equals(.HardDiskList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
