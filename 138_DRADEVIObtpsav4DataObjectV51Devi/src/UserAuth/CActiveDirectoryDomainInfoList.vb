' Typed, XML-serializable list of Active Directory domain entries built on CollectionBase. The
' indexer and the Add, IndexOf, Insert, Remove and Contains wrappers pass straight through to the
' underlying IList, casting items back to CActiveDirectoryDomainInfo on read. Copy builds a new
' list from each element's own Copy, and the Equals overload compares elements at equal positions.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Text

Namespace UserAuth.Parameter

#Region "CActiveDirectoryDomainInfoList(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directory　ドメイン情報コレクション
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
        Public Class CActiveDirectoryDomainInfoList
            Inherits CollectionBase

            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub

            ''' <summary>アイテム取得</summary>
            Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
                Get
                    ' Option Strict On requires this explicit cast because the inner list stores
                    ' Object; an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                    Return CType(List(index), CActiveDirectoryDomainInfo)
                End Get
                Set(ByVal value As CActiveDirectoryDomainInfo)
                    List(index) = value
                End Set
            End Property

            ''' <summary>項目追加 Public Function Add(ByVal value As T) As Integer</summary>
            Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
                ' Assigning to the function name sets the return value, the zero-based index of
                ' the appended item; adding Nothing throws ArgumentNullException from
                ' CollectionBase's default validation.
                Add = List.Add(value)
            End Function

            ''' <summary>項目検索 Public Function IndexOf(ByVal value As T) As Integer</summary>
            Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
                ' Returns -1 when absent; matching uses the element's Equals(Object), not a typed
                ' Equals overload.
                Return List.IndexOf(value)
            End Function

            ''' <summary>項目挿入 Public Sub Insert(ByVal index As Integer, ByVal value As T)</summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
                ' Valid indexes run from 0 to Count inclusive; inserting at Count appends.
                List.Insert(index, value)
            End Sub

            ''' <summary>項目削除 Public Sub Remove(ByVal value As T)</summary>
            Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
                ' Removes the first matching item; CollectionBase throws ArgumentException when
                ' the item is not in the list.
                List.Remove(value)
            End Sub

            ''' <summary>項目存在確認 Public Function Contains(ByVal value As T) As Boolean</summary>
            Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
                Contains = List.Contains(value)
            End Function

            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryDomainInfoList
                Dim objInfoList As New CActiveDirectoryDomainInfoList

                ' Adds the result of each element's Copy in the original order.
                For i As Integer = 0 To Me.Count - 1
                    objInfoList.Add(Me.Item(i).Copy())
                Next

                Copy = objInfoList
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
                ' Nothing or a different Count returns False before any element is touched.
                If objInfo Is Nothing Then
                    Return False
                End If
                If objInfo.Count <> Me.Count Then
                    Return False
                End If
                For i As Integer = 0 To Me.Count - 1
                    ' Position-by-position check, so the same domains in another order are
                    ' unequal; the element's Equals decides what counts as the same domain.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End Function

        End Class
#End Region
End Namespace
