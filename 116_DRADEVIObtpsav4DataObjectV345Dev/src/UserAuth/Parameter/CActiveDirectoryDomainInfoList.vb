' A typed, ordered list of CActiveDirectoryDomainInfo entries built on CollectionBase. Copy and
' Equals go item by item through each entry's own Copy and Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
''' <summary>ActiveDirectoryドメイン情報一覧</summary>
<XmlType("ActiveDirectoryDomainInfoList")> _
Public Class CActiveDirectoryDomainInfoList : Inherits System.Collections.CollectionBase
	Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
		Get
			' Valid indexes run from 0 to Count-1; any other index throws
			' ArgumentOutOfRangeException.
			Return CType(Me.List.Item(index), CActiveDirectoryDomainInfo)
		End Get
		Set(ByVal Value As CActiveDirectoryDomainInfo)
			Me.List.Item(index) = Value
		End Set
	End Property

	Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
		Return (Me.List.Add(value))
	End Function

	Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
		Return (Me.List.IndexOf(value))
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
		Me.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
		Me.List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
		Return (Me.List.Contains(value))
	End Function

    ''' <summary>オブジェクトをコピーしてコレクションを返す</summary>
    ''' <returns>コピーしたコレクション</returns>
    Public Function Copy() As CActiveDirectoryDomainInfoList

		Dim objCollection As New CActiveDirectoryDomainInfoList
		For i As Integer = 0 To Me.Count - 1
            ' Each entry's Copy builds a new object with the same three strings, and these are
            ' added in the same order.
            objCollection.Add(Me.Item(i).Copy())
        Next

        Return objCollection
    End Function

    ''' <summary>コレクションの内容を比較</summary>
    ''' <param name="objInfo">比較するコレクション</param>
    ''' <returns>True:一致,False:相違</returns>
	Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean

        ' Nothing counts as unequal, and a difference in count returns False before any entry is
        ' compared.
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Entries are compared by position, so the same domains in another order are unequal.
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return False
            End If
        Next

        Return True
    End Function

End Class    '' end class CActiveDirectoryDomainInfoList
End Namespace
