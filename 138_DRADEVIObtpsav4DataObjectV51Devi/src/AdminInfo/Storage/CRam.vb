' Models storage details as XML-serializable objects: a RAM entry holding three strings, a typed
' list of such entries, and a storage holder that owns one list. Each type pairs a Copy that
' builds new objects down to every entry, so a copy shares no CRam with its source, with an Equals
' that compares member by member and returns False at the first difference. CStorage passes both
' calls to its list, and the list passes them to each entry in index order.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

#Region "CRam"
    ''' <summary>
    ''' The XmlType attribute puts this type's XML in the given namespace when XmlSerializer writes
    ''' it, and all three types here use the same namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
   Public Class CRam

        Private myStorageType As String
        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal Value As String)
                myStorageType = Value
            End Set
        End Property

        Private mySize As String
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal Value As String)
                mySize = Value
            End Set
        End Property

        Private myUsed As String
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal Value As String)
                myUsed = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts every field as an empty string rather than Nothing, so Equals has a value to call
        ''' String.Equals on for an object that was only constructed.
        ''' </summary>
        Sub New()
            myStorageType = ""
            mySize = ""
            myUsed = ""
        End Sub

        Public Function Copy() As CRam

            Dim objCopyTo As New CRam
            With objCopyTo
                .StorageType = StorageType
                .Size = Size
                .Used = Used
            End With

            Return objCopyTo

        End Function

        ''' <summary>
        ''' String.Equals here is ordinal and case-sensitive, so "A" and "a" differ. The argument
        ''' must not be Nothing, since With reads its members without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRam) As Boolean

            With objInfo
                If Not StorageType.Equals(.StorageType) Then
                    Return False
                End If

                If Not Size.Equals(.Size) Then
                    Return False
                End If

                If Not Used.Equals(.Used) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class
#End Region

#Region "CRamList"
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
   Public Class CRamList
        Inherits CollectionBase


        Public Sub New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on the inner list's Object.Equals, which the
        ''' Equals(CRam) overload does not override, so they find the same instance, not an entry
        ''' with equal values.
        ''' </summary>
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

        Public Function Copy() As CRamList
            Dim objCopyTo As New CRamList
            For iPos As Integer = 0 To Count - 1
                objCopyTo.Add(Item(iPos).Copy)
            Next

            Return objCopyTo
        End Function
        ''' <summary>
        ''' Compares entries pairwise by index, so order matters: lists A,B and B,A of otherwise
        ''' equal entries give False at index 0. A Nothing argument or a different Count returns
        ''' False before any entry is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For iPos As Integer = 0 To Count - 1
                If objInfo(iPos).Equals(Item(iPos)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
#End Region

#Region "CStorage"
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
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
        ''' Creates an empty list so Copy and Equals can call RamList methods on a new object.
        ''' </summary>
        Public Sub New()
            myRamList = New CRamList
        End Sub

        Public Function Copy() As CStorage

            Dim objCopy As New CStorage
            With objCopy
                .RamList = RamList.Copy
            End With

            Return objCopy

        End Function
        Public Function Equals(ByVal objInfo As CStorage) As Boolean

            With objInfo
                If Not RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function

    End Class
#End Region


End Namespace
