' Holds a device's version data as objects that XmlSerializer can read and write. A MIB record
' keeps a version, a highest implemented version and a per-version support list, and an OpenAPI
' record keeps a list of entries that each pair an implemented version with a protocol version.
' Each constructor fills every member, so a new object has no Nothing members. Copy builds a fresh
' object and replaces its members with the members' own Copy results, and Equals compares member
' by member, returning False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common


Namespace Version
    ''' <summary>
    ''' The XmlType namespace here is the same for all four classes in this file, so serialized
    ''' elements of these types share one XML namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Version")> Public Class CMibVersionInf

        ''' <summary>バージョン情報</summary>
        Private myVersion As CCommonVersion
        ''' <summary>最高レベル実装バージョン情報</summary>
        Private myImplementVersion As CCommonImplementVersion
        ''' <summary>バージョン毎の最高レベル実装バージョン情報</summary>
        Private mySupportVersion As CCommonSupportVersionList

        ''' <summary>バージョン情報</summary>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myVersion = value
            End Set
        End Property

        ''' <summary>最高レベル実装バージョン情報</summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property

        ''' <summary>バージョン毎の最高レベル実装バージョン情報</summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
                mySupportVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call methods on these members without checking for Nothing, so a
        ''' property later set to Nothing makes them throw NullReferenceException.
        ''' </summary>
        Public Sub New()
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub

        ''' <summary>
        ''' The new instance's constructor-made members are discarded and replaced by copies taken
        ''' from this instance's members.
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim ret As New CMibVersionInf
            With ret
                .Version = Version.Copy
                .ImplementVersion = ImplementVersion.Copy
                .SupportVersion = SupportVersion.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' This is Overloads, not Overrides, so it runs only for arguments typed as CMibVersionInf,
        ''' and GetHashCode is left as is. objInfo must not be Nothing, because reading .Version
        ''' inside the With block would throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                If Version.Equals(.Version) = False Then
                    Return False
                End If
                If ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV69.Device.Version")> Public Class COpenAPISupportVersion

        Private myImplementVersion As Common.CCommonImplementVersion
        Private myProtocolVersion As CCommonVersion

        Public Property ImplementVersion() As Common.CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As Common.CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property

        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myProtocolVersion = value
            End Set
        End Property

        Public Sub New()
            myImplementVersion = New Common.CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub

        ''' <summary>
        ''' Copy builds a new entry and fills it from each member's Copy, the same pattern as
        ''' CMibVersionInf.Copy.
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersion
            Dim ret As New COpenAPISupportVersion
            With ret
                .ImplementVersion = ImplementVersion.Copy
                .ProtocolVersion = ProtocolVersion.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Because Equals(Object) is not overridden, ArrayList lookups such as IndexOf, Contains
        ''' and Remove in the list class match entries by reference, not through this method.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                If ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If ProtocolVersion.Equals(.ProtocolVersion) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>Collectionクラス</summary>
    ''' <remarks>COpenAPISupportVersionを要素とするCollectionクラス</remarks>
    <XmlType(Namespace:="DataObjectV69.Device.Version")> Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase


        ''' <summary>要素を取得、または設定</summary>
        Default Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' CType fails if the stored element is not a COpenAPISupportVersion. An index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                List(index) = value
            End Set
        End Property

        ''' <summary>要素を追加</summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' This returns the zero-based position of the new element, so the first Add on an
            ' empty list returns 0.
            Return (List.Add(value))
        End Function

        ''' <summary>要素の位置を返す</summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>要素を挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>要素を削除</summary>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' Only the first element that is the same reference is removed, and CollectionBase
            ' throws ArgumentException when none matches.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' An empty list yields a new empty list. Element order is kept, because each copy is added
        ''' in index order.
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim ret As New COpenAPISupportVersionList
            For index As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(index).Copy)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' The comparison depends on order. A list of A then B does not equal a list of B then A,
        ''' even though both have Count 2. Two empty lists are equal, and an element that is Nothing
        ''' in either list makes the element-wise Equals throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For index As Integer = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>バージョン情報</summary>
    <XmlType(Namespace:="DataObjectV69.Device.Version")> Public Class COpenAPIVersionInf
        Inherits Object

        Private mySupportVersion As COpenAPISupportVersionList

        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                mySupportVersion = value
            End Set
        End Property

        ''' <summary>
        ''' SupportVersion starts as an empty list, not Nothing, so Copy and Equals work on a fresh
        ''' object.
        ''' </summary>
        Public Sub New()
            mySupportVersion = New COpenAPISupportVersionList
        End Sub

        ''' <summary>
        ''' The copy's list holds copies of each entry, produced by COpenAPISupportVersionList.Copy.
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim ret As New COpenAPIVersionInf
            With ret
                .SupportVersion = SupportVersion.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' If objInfo is Nothing, reading .SupportVersion throws. If only objInfo's list is
        ''' Nothing, the list's Equals returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                If SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
