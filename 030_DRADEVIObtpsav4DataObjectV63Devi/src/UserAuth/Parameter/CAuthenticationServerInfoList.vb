' Typed collection of CAuthenticationServerInfo built on CollectionBase, whose inner List holds
' the elements; XmlSerializer reads and writes the items through the typed indexer and Add. Copy,
' Equals, IsError and IsEdited walk the elements by position and hand each one to the element's
' method of the same name.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Data Collection.
    ''' </summary>
    <XmlType("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(Me.List(index), CAuthenticationServerInfo)
            End Get

            Set(ByVal value As CAuthenticationServerInfo)
                Me.List(index) = value
            End Set

        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position at which the element was appended.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        '[Copy]List<>を別のListにコピーする
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objInstance As New CAuthenticationServerInfoList()

            Dim i As Integer
            For i = 0 To MyBase.Count - 1
                ' Each element is duplicated through its own Copy, so a Nothing element throws
                ' here.
                objInstance.Add(Me.Item(i).Copy())
            Next

            Return objInstance
        End Function

        '[Equals]指定されたListと等価であるかを判断する
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' A Nothing argument gives False rather than an exception.
            If objInfo Is Nothing Then Return False

            With objInfo

                '要素数による判断
                If .Count <> MyBase.Count Then Return False

                '全要素確認
                Dim i As Integer
                ' Comparison is by position, so the same servers in a different order are unequal;
                ' each element check ignores EditFlag.
                For i = 0 To MyBase.Count - 1
                    '要素個別確認
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                Next
            End With

            Return True
        End Function

        'IsError() AuthenticationServerInfoListが１要素でもOnErrorかを判断する
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To MyBase.Count - 1
                ' Returns at the first element in an error state; an empty list gives False.
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        'IsEdited() 項目が１要素でも編集されているかを判断する
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To MyBase.Count - 1
                ' True as soon as any element is Modified, Appended or Deleted; an empty list
                ' gives False.
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

    End Class
End Namespace
