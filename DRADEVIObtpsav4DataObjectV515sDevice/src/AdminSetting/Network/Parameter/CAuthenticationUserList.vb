' Keeps an ordered, index-addressed collection of authentication users on top of CollectionBase,
' with a deep copy and an order-sensitive comparison. The typed members cast to and from the
' underlying list. Copy and Equals walk that list by position, calling each element's own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' AuthenticationUserの一覧を管理するリストクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

#Region "Contructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "List Method"
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through the underlying list, which matches with
        ''' Object.Equals. The element type's Equals only overloads it, so these members find an
        ''' element by reference, not by equal field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Return List.Contains(value)
        End Function

#End Region

#Region "Method"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CAuthenticationUserList
            Dim objInfo As New CAuthenticationUserList

            For i As Integer = 0 To (Me.Count - 1)
                objInfo.Add(Item(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            ' Nothing compares as unequal, and a differing count ends the check before any element
            ' is touched.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If

            ' Count
            For i As Integer = 0 To (Me.Count - 1)
                ' Elements are matched by position, so [A, B] and [B, A] compare unequal even
                ' though they hold the same members. The argument's element is the receiver of the
                ' comparison here.
                If (objInfo.Item(i).Equals(Item(i)) = False) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class
End Namespace
