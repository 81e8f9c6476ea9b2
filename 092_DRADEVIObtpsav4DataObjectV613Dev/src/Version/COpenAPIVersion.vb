' Describes the OpenAPI versions a device supports. Each COpenAPISupportVersion pairs an
' implemented version with a protocol version, COpenAPISupportVersionList keeps such entries in
' order, and COpenAPIVersionInf wraps one such list. Copy walks the same path, from the wrapper to
' the list to each entry, building new objects at every level, and Equals compares along it, entry
' by entry by position. All three types share the DataObjectV613.Device.Version XML namespace.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace Version
    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class COpenAPISupportVersion
        Private myImplementVersion As New CCommonImplementVersion
        Private myProtocolVersion As New CCommonVersion
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        Public Function Copy() As COpenAPISupportVersion
            Dim objNew As New COpenAPISupportVersion
            objNew.ImplementVersion = ImplementVersion.Copy()
            objNew.ProtocolVersion = ProtocolVersion.Copy()
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            If ImplementVersion.Equals(objInfo.ImplementVersion) = False Then Return False
            If ProtocolVersion.Equals(objInfo.ProtocolVersion) = False Then Return False

            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' Typed access over the CollectionBase store; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException. XmlSerializer reads and rebuilds the collection through
        ''' this Integer indexer and the typed Add.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the base list, which matches entries with
        ''' Object.Equals(Object) rather than with the typed Equals(COpenAPISupportVersion)
        ''' overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' [メソッド]オブジェクトの値をコピーします<br/>
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objNew As New COpenAPISupportVersionList()
            ' Each entry is copied through its own Copy and added in the same order, so the new
            ' list holds new entry objects; an empty list yields an empty list.
            For i As Integer = 0 To Me.Count - 1
                objNew.Add(Item(i).Copy)
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' [メソッド]他インスタンスとの内容比較を行います<br/>
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' Nothing gives False and a different count gives False before any entry is read;
            ' entries are then compared pairwise by position, so the same entries in another
            ' order, e.g. [A, B] against [B, A], are unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class COpenAPIVersionInf
        Private mySupportVersion As New COpenAPISupportVersionList
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        Public Function Copy() As COpenAPIVersionInf
            Dim objNew As New COpenAPIVersionInf
            objNew.SupportVersion = SupportVersion.Copy()
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            If SupportVersion.Equals(objInfo.SupportVersion) = False Then Return False

            Return True
        End Function
    End Class
End Namespace
