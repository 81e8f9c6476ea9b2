' Holds a pair of version objects, one for the OpenAPI implementation and one for the protocol,
' plus a typed list of such pairs, as data exchanged between objects and serialized by
' XmlSerializer under the DataObjectV23.Device.Version namespace. Copy builds a new object by
' asking each member for its own Copy, and the list's Copy repeats that for every element. Equals
' compares member by member, and the list's Equals compares elements pairwise by position. These
' Equals methods overload Object.Equals rather than override it, so the list's IndexOf, Contains
' and Remove still match elements by reference, not by value.
Option Explicit On 
Option Strict On

Namespace Version

	''' -----------------------------------------------------------------------------
	''' Class	 : COpenAPISupportVersion
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' オブジェクト間でやり取りするデータを定義します
	''' 
	''' </summary>
	''' -----------------------------------------------------------------------------
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV23.Device.Version")> _
	Public Class COpenAPISupportVersion

        'OpenAPI実装バージョン
		Private myImplementVersion As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonImplementVersion

        'プロトコルバージョン
		Private myProtocolVersion As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonVersion

        '-------------------------------------------------------------------------
        '機能：OpenAPI実装
        '----------------------------------------
        Public Property ImplementVersion() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonImplementVersion
            Get
                ' Returns the live member object rather than a copy, so changes made through it
                ' alter this instance; use Copy to get a detached value.
                Return Me.myImplementVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonImplementVersion)
                ' Accepts Nothing, but Copy and Equals then fail because they call methods on this
                ' member; the field starts as a new instance, so a default-built object works with
                ' both.
                Me.myImplementVersion = Value
            End Set
        End Property

        '-------------------------------------------------------------------------
        '機能：プロトコルバージョン
        '----------------------------------------
		Public Property ProtocolVersion() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonVersion
			Get
				Return Me.myProtocolVersion
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CCommonVersion)
				' Same rule as ImplementVersion: a Nothing value here makes Copy and Equals fail.
				Me.myProtocolVersion = Value
			End Set
		End Property

        '-----------------------------------------------------------------------------
        '機能：コンストラクタ
        '------------------------------------------
		Public Sub New()
		End Sub

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Function Copy() As COpenAPISupportVersion

            '格納領域の作成
            Dim objReturn As New COpenAPISupportVersion

            'メンバーのコピー
            With objReturn
				' Each member supplies its own Copy, so the result does not share these member
				' objects with the source; the setters replace the instances that the new object's
				' field initializers created.
				.ImplementVersion = Me.ImplementVersion.Copy
				.ProtocolVersion = Me.ProtocolVersion.Copy
			End With

            Return objReturn

        End Function

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            ' objInfo must not be Nothing, because its members are read directly; the comparison
            ' stops at the first member that differs.
            With objInfo

				' Equality of each member is decided by that member type's own Equals.
				If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
					Return False
				End If

				If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
					Return False
				End If

			End With

			' Reached only when both members compare equal.
			Return True

		End Function

	End Class


    '-----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV23.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        '-----------------------------------------------------------------------------
        '機能：コンストラクタ
        '------------------------------------------
        Public Sub New()
        End Sub

        '-----------------------------------------------------------------------------
        'インデクサ
        '------------------------------------------
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' The stored item is cast back to the element type; an index outside 0 to Count -
                ' 1 raises ArgumentOutOfRangeException from the underlying list.
                Return CType(Me.List.Item(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                ' Replaces the element at an existing index and cannot append, so index must
                ' already be within range.
                Me.List.Item(index) = value
            End Set
        End Property

        '-----------------------------------------------------------------------------
        '機能：要素の追加
        '------------------------------------------
        Public Overloads Function Add(ByVal value As COpenAPISupportVersion) As Integer

            '要素の追加
            Return Me.List.Add(value)

        End Function

        '-----------------------------------------------------------------------------
        '機能：インデクスの取得
        '------------------------------------------
        Public Overloads Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer

            'インデクスの取得
            Return Me.List.IndexOf(value)

        End Function

        '-----------------------------------------------------------------------------
        '機能：要素の挿入
        '------------------------------------------
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)

            '要素の挿入
            Me.List.Insert(index, value)

        End Sub

        '-----------------------------------------------------------------------------
        '機能：要素の削除
        '------------------------------------------
        Public Overloads Sub Remove(ByVal value As COpenAPISupportVersion)

            '要素の削除
            Me.List.Remove(value)

        End Sub

        '-----------------------------------------------------------------------------
        '機能：要素の存在チェック
        '------------------------------------------
        Public Overloads Function Contains(ByVal value As COpenAPISupportVersion) As Boolean

            '要素の存在チェック
            Return Me.List.Contains(value)

        End Function

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Function Copy() As COpenAPISupportVersionList

            '格納領域の作成
            Dim objReturn As New COpenAPISupportVersionList

            'すべての要素分
            Dim i As Integer
            ' Walks the elements in order so the copy keeps the same positions; an empty list
            ' gives an empty list because the loop runs zero times.
            For i = 0 To Me.Count - 1
                ' Each element is copied through its own Copy and added with Add, so the new list
                ' holds no element objects shared with this one.
                objReturn.Add(Me.Item(i).Copy)
            Next i

            Return objReturn

        End Function

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            'オブジェクトのチェック
            If objInfo Is Nothing Then
                ' A Nothing argument counts as unequal instead of raising an error.
                Return False
            End If

            '件数のチェック
            If objInfo.Count <> Me.Count Then
                ' Different counts settle the result before any element is compared.
                Return False
            End If

            '件数分
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are matched by position, so lists holding the same items in another
                ' order are unequal: with this list [A, B] and the argument [B, A], index 0
                ' compares B with A and returns False. The argument's element does the comparing.
                If objInfo.Item(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next i

            ' Two empty lists reach here and compare equal.
            Return True

        End Function

    End Class

End Namespace
