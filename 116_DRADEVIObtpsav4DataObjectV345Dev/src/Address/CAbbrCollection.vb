' Holds an ordered list of CAbbr address entries on top of CollectionBase and adds typed access,
' deep copy, content comparison and counts over the entries. Copy and Equals walk the list by
' index and call each element's own Copy and Equals, so both depend on CAbbr doing its part. The
' counting and status methods read each entry's EditFlag, error and edit state, or its
' SendConfiguration.AddressInfo. The ICopyPastable members plug the collection into copy-and-paste
' handling: Clone returns the same deep copy that Copy makes.
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Address
    ''' <summary>Abbr集合クラス</summary>
    <Serializable(), _
     System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Public upper bound on entries for callers; no member of this class reads it, so Add and
        ''' Insert accept more than this many.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
        ''' <summary>Indexer</summary>
        ''' <param name="index"></param>
        ''' <value>CAbbr</value>
        ''' <returns>CAbbr</returns>
        Public Default Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The cast throws if the stored object is not a CAbbr, and an index outside 0 to
                ' Count-1 throws from the inner list.
                Return DirectCast(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property
        ''' <summary>コレクションの末尾に要素追加</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the position the list assigns to the new entry, which is the old Count.
            Return (List.Add(value))
        End Function
        ''' <summary>コレクション内の CAbbr のインデックスを返す</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' The list matches through Object.Equals(Object), so it finds an entry by content only
            ' if CAbbr overrides that method; otherwise it matches by reference. Returns -1 when
            ' nothing matches.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>コレクションの指定位置へ要素を挿入</summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub
        ''' <summary>コレクションから要素を削除</summary>
        ''' <param name="value"></param>
        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase throws ArgumentException when the value is not in the list; otherwise
            ' only the first match is removed.
            List.Remove(value)
        End Sub
        ''' <summary>要素がコレクション内に存在するかどうか</summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns>CAbbrCollection</returns>
        Public Function Copy() As CAbbrCollection
            ' Each element is replaced by its own Copy, so the result holds no element shared with
            ' this collection; order is kept and an empty collection gives an empty copy.
            Dim result As New CAbbrCollection
            Dim i As Integer = 0
            Do While i <= Count - 1
                result.Add(Me.Item(i).Copy)
                i = i + 1
            Loop
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' Null or a different count returns False at once. Otherwise elements are compared
            ' pairwise by position, so order matters: [A,B] and [B,A] are not equal even with the
            ' same members.
            If objInfo Is Nothing Then
                Return (False)
            End If
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            Dim i As Integer = 0
            Do While i <= Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) Then
                    'do nothing
                Else
                    Return (False)
                End If
                i = i + 1
            Loop
            Return (True)
        End Function
        ''' <summary>登録済の件数を取得する</summary>
        ''' <returns></returns>
        Public Function GetEntryCount() As Integer
            ' Only Registered entries count; Modified, Appended and other pending states are left
            ' out.
            Dim result As Integer = 0
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    result += 1
                End If
                i = i + 1
            Loop
            Return (result)
        End Function
        ''' <summary>登録済の件数を取得する</summary>
        ''' <returns></returns>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A null or empty mode returns 0 without scanning the entries.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return (0)
            End If
            Dim result As Integer
            result = 0
            Dim i As Integer = 0
            Do While i <= Count - 1
                ' AndAlso means SendConfiguration is read only for Registered entries. The mode
                ' match is a case-sensitive String.Equals.
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                    result += 1
                End If
                i = i + 1
            Loop
            Return (result)
        End Function
        ''' <summary>エラーが存在するか？</summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean
            ' Returns as soon as one entry reports an error; an empty collection gives False.
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).IsError = True Then
                    Return (True)
                End If
                i = i + 1
            Loop
            Return (False)
        End Function
        ''' <summary>変更(未確定だが反映対象となりうる)が存在するか？</summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean
            ' Stops at the first edited entry; an empty collection gives False.
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).IsEdited = True Then
                    Return (True)
                End If
                i = i + 1
            Loop
            Return (False)
        End Function
        ''' <summary>AbbrNoが合致する要素へのリファレンスを返却します</summary>
        ''' <param name="key"></param>
        ''' <value>CAbbr</value>
        ''' <returns></returns>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Returns the first entry whose AbbrNo matches exactly, as a reference into the
                ' list rather than a copy. With a null key this throws once there is at least one
                ' entry; an empty collection returns Nothing.
                For i As Integer = 0 To Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return (Me.Item(i))
                    End If
                Next
                Return (Nothing)
            End Get
        End Property
#Region "ICopyPastable"
        ''' <summary>オブジェクトを識別するためのキーを返却します(復帰時の型指定)</summary>
        ''' <returns></returns>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Fixed key that marks pasted data as belonging to this data-object set.
            Return ("DataObjectV345")
        End Function
        ''' <summary>オブジェクトをコピーします</summary>
        ''' <returns></returns>
        Public Overloads Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Delegates to Copy, so a clipboard copy is as deep as Copy.
            Return (Copy())
        End Function
        ''' <summary>オブジェクトを管理オブジェクトへシリアライズします</summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            '管理オブジェクトへ型情報を登録します
            info.SetType(GetType(CAbbrCollection))
        End Sub
        ''' <summary>オブジェクトが保持するデータの個数を列挙します</summary>
        ''' <returns></returns>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every entry, whatever its EditFlag.
            Return (Me.Count)
        End Function
#End Region

        ''' <summary>
        ''' Counts entries that carry certification data, whatever their EditFlag. Changing the list
        ''' while this loop runs makes the enumerator throw.
        ''' </summary>
        Public Function GetSmimeDataCount() As Integer
            Dim result As Integer = 0

            For Each abbr As CAbbr In Me.List
                ' The null test comes first and AndAlso skips Length when the data is Nothing; an
                ' empty array does not count.
                If (abbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing) AndAlso (abbr.SendConfiguration.AddressInfo.CertificationData.Length > 0) Then
                    result += 1
                End If
            Next

            Return (result)
        End Function

    End Class

End Namespace
