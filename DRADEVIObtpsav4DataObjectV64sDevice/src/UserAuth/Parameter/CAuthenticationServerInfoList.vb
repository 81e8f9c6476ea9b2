' Typed collection of CAuthenticationServerInfo on top of CollectionBase, which keeps the items in
' its List and handles add, insert, remove and lookup. Copy, Equals, IsError and IsEdited iterate
' from index 0 upward. The two queries end at the first item that answers True, and an empty
' collection answers False.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' # CAuthenticationServerInfoList
    ''' CAuthenticationServerInfoのListクラス
    ''' </summary>
    ''' <remarks>
    ''' CAuthenticationServerInfoのListクラスです
    ''' </remarks>
    <System.Xml.Serialization.XmlTypeAttribute("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase


        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list from each element's Copy, preserving order and giving the copy its own
        ''' item objects.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objNew As New CAuthenticationServerInfoList
            For index As Integer = 0 To Count - 1
                objNew.Add(Me(index).Copy())
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' Nothing or a count mismatch gives False. Otherwise items are compared at matching
        ''' positions through CAuthenticationServerInfo.Equals, which does not look at EditFlag, so
        ''' order matters but edit states do not.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For index As Integer = 0 To Count - 1
                If Not objInfo(index).Equals(Item(index)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Reports True as soon as one entry has OnError or OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Count - 1
                If Item(index).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' PSAサーバ設定として変更されているかの問合せを行います.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True when at least one entry is Modified, Appended or Deleted.
            For index As Integer = 0 To Count - 1
                If Item(index).IsEdited() Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
