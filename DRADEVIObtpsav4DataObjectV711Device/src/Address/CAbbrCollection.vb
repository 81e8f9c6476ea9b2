' Holds the abbreviated-address entries (CAbbr) in a CollectionBase list, with typed add, insert,
' remove, lookup and index access, plus a counter of entries that could not be set. The aggregate
' queries walk the list in order and read each entry's EditFlag, error and edit state, send mode
' or certificate data. They therefore expect every element to be a non-Nothing CAbbr. Copy and
' Clone build a new collection from each element's own Copy and carry the failed counter over.
' Equals compares only the elements, position by position.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter
Namespace Address

    ''' <summary>
    ''' 短縮宛先のコレクションクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV711.Device.Address"), _
     Serializable()> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' 要素の上限数
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' 設定出来なかったOne Touch 宛先の数
        ''' </summary>
        Private myItemFailedCount As Integer = 0

        ''' <summary>
        ''' コレクションへのアクセスメソッド
        ''' </summary>
        ''' <value><c>index</c>: 検索するインデックス</value>
        ''' <returns>CAbbr型のインスタンス</returns>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' CType throws InvalidCastException if a non-CAbbr object sits in the underlying
                ' list, and an index outside 0 to Count - 1 throws ArgumentOutOfRangeException
                ' from the list.
                Return CType(Me.List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトを追加します.
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加された位置</returns>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Appends at the end, so the returned position equals the previous Count, e.g. 5 when
            ' five entries were already held.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定されたオブジェクトのインデックスを返します.
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>発見されたインデックス</returns>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when no element matches, and the first position when a match occurs more
            ' than once.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコレクションに挿入します
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            ' Elements at and after index move up one place; index may equal Count, which appends.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CAbbr)
            ' Removes only the first matching element, and does nothing if value is not present.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトがコレクションに含まれるかどうかをチェックします.
        ''' </summary>
        ''' <param name="value">捜し出すオブジェクト</param>
        ''' <returns>存在する場合True、存在しない場合False</returns>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        '''  複製します.
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CAbbrCollection
            Dim tmp As New CAbbrCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Each element is duplicated through its own Copy, so the new collection holds the
                ' results in the same order rather than the same references.
                tmp.Add(Me(i).Copy)
            Next
            ' The failed counter is carried over, so a copy reports the same ItemFailedCount as
            ' its source, even though Equals does not compare this counter.
            tmp.ItemFailedCount = myItemFailedCount
            Return tmp
        End Function

        ''' <summary>
        ''' 比較します.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' A Nothing argument is reported as unequal rather than raising an error.
            If objInfo Is Nothing = True Then Return False
            ' A count mismatch returns at once; otherwise elements are compared position by
            ' position, so the same entries in a different order are unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next i
            End If

            Return True
        End Function

        ''' <summary>
        ''' 登録済みの件数を返します.
        ''' </summary>
        ''' <returns>件数</returns>
        Public Function GetEntryCount() As Integer
            ' Only entries in the Registered state are counted, so pending (Regist) or failed
            ' entries are not; e.g. flags Registered, Regist, Registered give 2.
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    Count = Count + 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' 登録済みの件数を返します
        ''' </summary>
        ''' <param name="CountSendMode">送信モード</param>
        ''' <returns>件数</returns>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty send mode yields 0 without looking at any entry.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Both conditions must hold, and the send mode test uses String.Equals, which is
                ' ordinal and case-sensitive; each entry needs a non-Nothing
                ' SendConfiguration.AddressInfo.
                If Me.Item(i).EditFlag = EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                    Count = Count + 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' RegistFailedであるデータがあるかどうか返します.
        ''' </summary>
        ''' <returns>RegistFailedであればTrue、そうでない場合False</returns>
        Public Function IsError() As Boolean
            ' Stops at the first entry whose own IsError is True; an empty collection gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 登録 or 編集あるいは消去されたデータがあるかどうか返します.
        ''' </summary>
        ''' <returns>登録、編集あるいは消去されたデータがある場合True、そうでない場合False</returns>
        Public Function IsEdited() As Boolean
            ' Stops at the first edited entry; an empty collection gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        '''  ITEM BY ABBR NO.
        ''' </summary>
        ''' <param name="key">短縮宛先番号</param>
        ''' <returns>CAbbr型のインスタンス</returns>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' A linear search returns the first entry whose AbbrNo equals key, or Nothing when
                ' none does; key must not be Nothing, because Equals is called on it.
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 現在のバージョン番号を返します.
        ''' </summary>
        ''' <returns>バージョン番号</returns>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Matches the DataObjectV711 part of the XML type namespace used by these classes.
            Return "DataObjectV711"
        End Function

#Region " Overrided Method "
        ''' <summary>
        ''' 4021.16
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Cloning goes through Copy, so it duplicates each element in the same way and carries
            ' over the failed counter.
            Return Copy()
        End Function

        ''' <summary>
        ''' シリアル化するために必要なメソッドです 
        ''' </summary>
        ''' <param name="info">Serialize情報</param>
        ''' <param name="context">取得した情報の転送先に関する情報</param>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the type is recorded in info; no element or counter values are added here.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' データが格納されているレコード数を返します
        ''' </summary>
        ''' <returns>データが格納されているレコード数</returns>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every element regardless of edit state, unlike GetEntryCount.
            Return Me.Count
        End Function
#End Region

#Region "ADD_FROM_V41_START"
        ''' <summary>
        ''' 登録されているSmime証明書の件数を返す
        ''' </summary>
        ''' <returns>件数</returns>
        Public Function GetSmimeDataCount() As Integer
            Dim regCount As Integer = 0
            ' For Each casts each list item to CAbbr, so every element must be a CAbbr whose
            ' SendConfiguration.AddressInfo is reachable.
            For Each abbr As CAbbr In Me.List
                '暗号化・署名鍵
                If ((abbr.SendConfiguration.AddressInfo.CertificationData) IsNot Nothing) AndAlso (0 < abbr.SendConfiguration.AddressInfo.CertificationData.Length) Then
                    ' An entry counts once if its CertificationData has at least one element, and
                    ' the ElseIf keeps an entry that also has SmimeSetting.CertData at one; e.g.
                    ' three entries with key only, certificate only and both give 3.
                    regCount += 1
                    '証明書
                ElseIf (abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing) AndAlso (0 < abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length) Then
                    regCount += 1
                End If
            Next
            Return regCount
        End Function
#End Region

        ''' <summary>
        ''' 設定出来なかったOne Touch 宛先の数を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 件数</value>
        ''' <returns>件数</returns>
        Public Property ItemFailedCount() As Integer
            Get
                Return myItemFailedCount
            End Get
            Set(ByVal Value As Integer)
                ' Only callers and Copy write this value; no other method in the class changes it.
                myItemFailedCount = Value
            End Set
        End Property
    End Class
End Namespace
