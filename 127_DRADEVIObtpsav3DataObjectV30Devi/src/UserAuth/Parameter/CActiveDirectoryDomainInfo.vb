' Describes one Active Directory domain slot as text fields for index, entry state and domain
' name, plus a typed list of such slots. Copy and Equals on a slot work field by field. The list
' builds on them for a deep copy and an order-sensitive comparison.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 追加 データオブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfo
#Region " Member Variable "
        ''' <summary>
        ''' All three fields are strings, so the numeric index and the Boolean entry state are kept
        ''' and compared as text.
        ''' </summary>
        Private myIndex As String
        Private myEntry As String
        Private myActiveDirectoryDomain As String
#End Region

#Region " Property "
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get

            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property


#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A new slot starts with index "1", entry "False" from CStr(False), and an empty
            ' domain, so Equals can call into each field without a Nothing check.
            Me.myIndex = "1"
            Me.myEntry = CStr(False)
            Me.myActiveDirectoryDomain = ""
        End Sub
#End Region

#Region " equals "
        ''' <summary>
        ''' Ordinal, case-sensitive comparison of all three strings that stops at the first
        ''' difference. objInfo must not be Nothing. Example: domains "domain" and "DOMAIN" count as
        ''' different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Copy "
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Strings are immutable, so sharing them with the copy gives the same independence as
            ' duplicating them.
            Dim objInfo As New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return objInfo
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Typed list with deep copy and ordered comparison but without a version key or Clone.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits System.Collections.CollectionBase
#Region "Public Property"
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' The stored Object is converted back to CActiveDirectoryDomainInfo; an index out
                ' of range throws ArgumentOutOfRangeException.
                Return Me.List.Item(index)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Public Functions"
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Matching uses Equals(Object), which the item class does not override, so only the
            ' same instance is found.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region " Copy  "
        Public Function Copy() As CActiveDirectoryDomainInfoList
            ' Each slot is copied through its own Copy, keeping order.
            Dim objList As New CActiveDirectoryDomainInfoList()
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objList.Add(Me.Item(i).Copy())
            Next i
            Return objList
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Slot i is compared with slot i, so order matters. Nothing or a different count gives
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
