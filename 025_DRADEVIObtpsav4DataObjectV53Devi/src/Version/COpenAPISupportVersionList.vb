' Typed CollectionBase list of COpenAPISupportVersion entries, held by COpenAPIVersionInf. The
' typed members forward to the inner IList, so lookups and removal match by reference, because the
' entry type only overloads Equals. Copy and Equals walk the entries by position and use each
' entry's own Copy and Equals.
Imports System.Xml.Serialization

Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class COpenAPISupportVersionList
    Inherits CollectionBase


#Region "Methods"

    ''' <summary>
    ''' インデクサー
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
        Get
            Return CType(List(index), COpenAPISupportVersion)
        End Get
        Set(ByVal Value As COpenAPISupportVersion)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
	''' 追加メソッド
	''' </summary>
	''' <param name="value">追加対象のインスタンス</param>
	''' <returns>追加したインデックス位置</returns>
	Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
		' List.Add returns the zero-based position of the new entry, for example 0 on an empty
		' list.
		Return (List.Add(value))
	End Function

	''' <summary>
	''' インデックス位置取得メソッド
	''' </summary>
	''' <param name="value">対象インス</param>
	''' <returns>インデクス位置</returns>
	Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
		Return (List.IndexOf(value))
	End Function

	''' <summary>
	''' インサートメソッド
	''' </summary>
	''' <param name="index">対象インデックス位置</param>
	''' <param name="value">インスタンス</param>
	Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
		List.Insert(index, value)
	End Sub

	''' <summary>
    ''' リムーブメソッド
    ''' </summary>
    ''' <param name="value">対象インスタンス</param>
    Public Sub Remove(ByVal value As COpenAPISupportVersion)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' コンテインメソッド
    ''' </summary>
    ''' <param name="value">対象インスタンス</param>
    ''' <returns>True/False</returns>
    Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As COpenAPISupportVersionList

        Dim record As New COpenAPISupportVersionList

        For i As Integer = 0 To Count - 1
            ' Order is kept and each entry is copied, so the copy shares no entries with this
            ' list.
            record.Add(Me(i).Copy())
        Next

        Return record

    End Function

    ''' <summary>
    ''' インスタンス同士の比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True/False</returns>
	Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

		If objInfo Is Nothing Then
			Return False
		End If

		' Different counts return False before any entry is compared.
		If objInfo.Count <> Count Then
			Return False
		End If


		For i As Integer = 0 To Count - 1
			' Entries are compared by position, so the same entries in another order are unequal.
			If objInfo(i).Equals(Me(i)) = False Then
				Return False
			End If
		Next

		Return True

	End Function

#End Region
End Class
End Namespace
