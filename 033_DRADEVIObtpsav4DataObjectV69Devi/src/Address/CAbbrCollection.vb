' Holds the abbreviated address entries (CAbbr) in a typed list built on CollectionBase, and
' exposes them through the ICopyPastable contract. The typed add, find, insert and remove methods
' pass straight through to the inner List. Copy, Equals, IsError, IsEdited and the counting
' methods walk the items in index order and rely on each CAbbr's own Copy, Equals and state
' checks. Besides the items, the collection carries one extra value, a count of invalid entries;
' Copy carries it over, but Equals does not compare it.
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' クラス：短縮アドレスコレクション
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.Address")> _
    Public Class CAbbrCollection : Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>短縮アドレス最大数</summary>
        Public Const COUNT_MAX As Integer = 2000

#Region "メンバー"

        ''' <summary>無効件数</summary>
        Private myItemFailedCount As Integer = 0

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' index番目の短縮アドレス情報を取得します。
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <returns>短縮アドレス情報クラス</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0..Count-1 raises ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                List(index) = value
            End Set
        End Property

#End Region

#Region "関数"

        ''' <summary>
        ''' 指定された短縮アドレスを追加します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based position of the new item; COUNT_MAX is not checked on this
            ' path.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' 指定された短縮アドレスのインデックス番号を検索します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <returns>インデックス番号</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when the item is not in the list.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定されたインデックス位置に短縮アドレスを挿入します。
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            ' index may equal Count, which appends at the end; any index outside 0..Count raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定された短縮アドレスを削除します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAbbr)
            ' Only the first matching item is removed; CollectionBase raises ArgumentException
            ' when the value is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 短縮アドレスを含んでいるかどうかを確認します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <returns>状態を示すブールデータ</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' 全てのデータを複写します。
        ''' </summary>
        ''' <returns>複写されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbrCollection
            Dim objNew As New CAbbrCollection
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Each item is duplicated through CAbbr.Copy, so the new collection holds its own
                ' item objects rather than sharing them with this one.
                objNew.Add(Me.Item(Ite).Copy())
            Next Ite
            ' The invalid-entry count is carried over as well, so a copy reports the same
            ' ItemFailedCount as its source.
            objNew.ItemFailedCount = Me.myItemFailedCount
            Return objNew
        End Function

        ''' <summary>
        ''' Two collections match only when they have the same length and each pair at the same
        ''' index matches, so order matters: comparing [A,B] with [B,A] returns False at index 0.
        ''' ItemFailedCount is not part of the comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            Dim Ite As Integer

            ' nullならば、不一致
            If (objInfo Is Nothing) Then Return False

            '----------------------------------------------------------------------
            ' 内部データを比較
            '----------------------------------------------------------------------
            ' カウントが異なる場合
            If (objInfo.Count <> Me.Count) Then Return False


            ' 各要素の突き合わせ
            For Ite = 0 To Me.Count - 1
                ' The argument's item is the one whose Equals is called, with this collection's
                ' item passed in.
                If (objInfo(Ite).Equals(Me(Ite)) = False) Then
                    Return False
                End If
            Next Ite

            Return True
        End Function
        ''' <summary>
        ''' 未編集状態の件数を取得します。
        ''' </summary>
        ''' <returns>件数</returns>
        ''' <remarks>登録は含みません</remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only items whose EditFlag is exactly Registered, so Modified, Appended,
            ' Deleted and error entries are left out. An empty collection gives 0.
            Dim ret As Integer = 0
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                If (Me(Ite).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    ret += 1
                End If
            Next

            Return ret
        End Function
        ''' <summary>
        ''' 未編集状態の件数を取得します。
        ''' </summary>
        ''' <param name="CountSendMode">送信タイプを指定（"Mail"、"Fax"、"Ifax"、"Folder"）</param>
        ''' <returns>件数</returns>
        ''' <remarks>登録は含みません</remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A missing or empty send type returns 0 at once, before any item is examined.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            Dim ret As Integer = 0
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Both conditions must hold, and SendMode is matched by exact, case-sensitive
                ' text. For example, "Fax" counts a Registered item whose SendMode is "Fax", but
                ' not one with "fax" or "Ifax".
                If (Me(Ite).EditFlag = Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                    (CountSendMode.Equals(Me(Ite).SendConfiguration.AddressInfo.SendMode)) _
                Then
                    ret += 1
                End If
            Next

            Return ret
        End Function

        ''' <summary>
        ''' 状態にエラーが含まれているかどうかを調べます
        ''' </summary>
        ''' <returns>True：エラーがある</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Stops at the first item that reports an error; an empty collection returns
                ' False.
                If (Me(Ite).IsError()) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 状態に編集中が含まれているかどうかを調べます
        ''' </summary>
        ''' <returns>True：編集中がある</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Stops at the first item that reports an edit; an empty collection returns False.
                If (Me(Ite).IsEdited()) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 短縮アドレス番号を基に検索した短縮アドレス情報を取得します。
        ''' </summary>
        ''' <param name="key">短縮アドレス番号</param>
        ''' <returns>短縮アドレス情報</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' A linear search returns the first item whose AbbrNo equals key exactly, or
                ' Nothing when none does. key must not be Nothing, because its own Equals is
                ' called.
                Dim Ite As Integer
                For Ite = 0 To Me.Count - 1
                    If (key.Equals(Me(Ite).AbbrNo) = True) Then
                        Return Me(Ite)
                    End If
                Next Ite

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' バージョンキー取得
        ''' </summary>
        ''' <returns>バージョンキー取得</returns>
        ''' <remarks> 本定義を継承している全てクラスに対して必須定義。</remarks>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A constant key, the same text used in this class's XML namespace.
            Return "DataObjectV69"
        End Function

        ''' <summary>
        ''' 自身の複製を生成します。
        ''' </summary>
        ''' <returns>複製されたクラス、失敗した場合はNothingを返します</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the full Copy, with duplicated items and the invalid-entry count, typed as
            ' Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' シリアライザを取得します。
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        <System.Security.Permissions.SecurityPermission( _
            System.Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)> _
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the target type is recorded in the serialization info; no items and no
            ' ItemFailedCount are written here.
            Call info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' データ数を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' The same value as Count; ItemFailedCount is not added in.
            Return Me.Count
        End Function


        ''' <summary>
        ''' S/MIME情報を保持している短縮の数。（情報量の見積もりに使用する）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim intCount As Integer = 0

            ' SendConfiguration, AddressInfo and SmimeSetting are read without a Nothing test, so
            ' every item must have them set.
            For Each abbr As CAbbr In MyBase.List
                ' Each entry counts at most once, because CertData is only checked when
                ' CertificationData is missing or empty. For example, one entry with both filled
                ' and one with only CertData gives 2, not 3.
                If (abbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing) AndAlso (0 < abbr.SendConfiguration.AddressInfo.CertificationData.Length) Then
                    intCount += 1

                ElseIf (abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing) AndAlso (0 < abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length) Then
                    intCount += 1

                End If
            Next

            Return intCount
        End Function

        ''' <summary>
        ''' リストに含まれていて、正しくない情報の数
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ItemFailedCount() As Integer
            Get
                ' The value is stored exactly as set; within this class, only Copy assigns it
                ' apart from the setter.
                Return Me.myItemFailedCount
            End Get
            Set(ByVal value As Integer)
                Me.myItemFailedCount = value
            End Set
        End Property
#End Region

    End Class
End Namespace
