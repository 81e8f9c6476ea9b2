' Keeps authentication server entries in a typed collection built on CollectionBase. On top of
' Add, Insert, Remove, IndexOf and Contains it adds list-wide Copy, Equals, IsError and IsEdited.
' Copy and Equals walk the entries by position and call each entry's own Copy and Equals. IsError
' and IsEdited report whether any single entry is in that state.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Serialized as AuthenticationServerInfoList; XmlSerializer handles it as a collection through
    ''' its Add method and integer indexer.
    ''' </summary>
    <Xml.Serialization.XmlType("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

#Region " Constructor "
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region 'Constructor

#Region " Collection "
        ''' <summary>
        ''' インデックス指定でデータを取得する
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>データ</value>
        ''' <returns>データ</returns>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' データ追加処理
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position at which the entry was appended; CollectionBase rejects Nothing
            ' with ArgumentNullException.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' インデックス取得処理
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' Matches by Object.Equals, which the entry type does not override, so only the same
            ' instance is found, never an equal copy; Contains behaves the same way.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' データ挿入処理
        ''' </summary>
        ''' <param name="index">挿入位置インデックス</param>
        ''' <param name="value">データ</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' データ削除処理
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' Removes this same instance; a separate entry with equal data stays in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' データの存在を検査
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns>True:存在する False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region 'Collection

#Region " Copy "
        ''' <summary>
        ''' データをコピーする
        ''' </summary>
        ''' <returns>成功可否</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objInfo As New CAuthenticationServerInfoList
            ' Each entry is copied through its own Copy, so edits to the result leave this list's
            ' entries untouched. An empty list yields an empty list.
            For i = 0 To (Me.Count - 1) Step 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
#End Region 'Copy

#Region " Equals "
        ''' <summary>
        ''' オブジェクトの内容が等しいか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' Unlike the entry-level Equals, this returns False for a Nothing argument instead of
            ' throwing.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i = 0 To (Me.Count - 1) Step 1
                ' Order matters, so the same entries in a different order compare unequal. The
                ' entry Equals ignores EditFlag, so lists that differ only in edit states compare
                ' equal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region 'Equals

#Region " IsError "
        ''' <summary>
        ''' Errorであるか判定する
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first entry in an error state; an empty list is never in error.
            For i = 0 To (Me.Count - 1) Step 1
                If Me.Item(i).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region 'IsError

#Region " IsEdited "
        ''' <summary>
        ''' 編集済みであるか判定する
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as any entry is Modified, Appended or Deleted; an empty list
            ' gives False.
            For i = 0 To (Me.Count - 1) Step 1
                If Me.Item(i).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region 'IsEdited

    End Class
End Namespace
