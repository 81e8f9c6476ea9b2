' Typed list of basic copy counter entries built on CollectionBase, plus a lookup of one total by
' counter kind. The list methods pass through to the inner list, Copy deep-copies each entry in
' order, and Equals compares entries position by position. GetByType turns an
' ETotalCopyCounterType into its member name and scans the entries for one whose Type matches that
' name.
Namespace AdminInfo.Counter

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> Public Class CCopyCounterInfoList
    Inherits System.Collections.CollectionBase


#Region "パブリックプロパティ"
    ''' <summary>基本カウンター情報リスト</summary>
    ''' <param name="index">リスト番号指定</param>
    ''' <value>基本カウンター情報</value>
    ''' <returns>基本カウンター情報</returns>
    Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
        Get
            Return CType(Me.List(index), Parameter.CCopyCounterInfo)
        End Get
        Set(ByVal Value As Parameter.CCopyCounterInfo)
            Me.List(index) = Value
        End Set
    End Property
#End Region

#Region "パブリックメソッド"
    ''' <summary>
    ''' GetByType searches by the member name from ToString, so renaming a member changes which
    ''' entry it finds. The numeric values 0 to 7 play no part in the lookup.
    ''' </summary>
    Public Enum ETotalCopyCounterType
        BwTotal ' モノクロ合計枚数
        FullColorTotal ' フルカラー合計枚数
        MonoColorTotal ' 単色合計枚数
        BiColorTotal ' 2色合計枚数
        BwLarge ' モノクロ大サイズ枚数
        FullColorLarge   ' フルカラー大サイズ枚数
        MonoColorLarge ' 単色大サイズ枚数
        BiColorLarge ' 2色大サイズ枚数
    End Enum

    ''' <summary>基本カウンター情報リストにリストを追加します</summary>
    ''' <param name="Value">リストに追加する基本カウンター情報</param>
    ''' <returns>追加した時のインデックス値</returns>
    Public Function Add(ByVal Value As Parameter.CCopyCounterInfo) As Integer
        Dim intRet As Integer
        ' CollectionBase throws ArgumentNullException for Nothing. The returned index equals the
        ' Count before the call.
        intRet = Me.List.Add(Value)
        Return intRet
    End Function

    ''' <summary>基本カウンター情報リストの指定オブジェクトのインデックス値を検索します</summary>
    ''' <param name="Value">インデックス値を検索したい基本カウンター情報</param>
    ''' <returns>値に一致する最初のインデックス</returns>
    ''' <remarks>リストされていないオブジェクトは-1を返します</remarks>
    Public Function IndexOf(ByVal Value As Parameter.CCopyCounterInfo) As Integer
        Dim intRet As Integer
        ' Matching follows ArrayList through Object.Equals(Object), so a separately built entry
        ' with the same values is found only if its class overrides that method.
        intRet = Me.List.IndexOf(Value)
        Return intRet
    End Function

    ''' <summary>基本カウンター情報リストにオブジェクトを挿入します</summary>
    ''' <param name="index">挿入する位置のインデックス</param>
    ''' <param name="Value">挿入するオブジェクト</param>
    ''' <remarks>指定したインデックスより大きいインデックス値を持つ要素は、コレクションの末端の方向に移されます</remarks>
    Public Sub Insert(ByVal index As Integer, ByVal Value As Parameter.CCopyCounterInfo)
        ' index may range from 0 to Count, and inserting at Count appends.
        Me.List.Insert(index, Value)
    End Sub

    ''' <summary>基本カウンター情報リストから指定のインスタンスを削除します</summary>
    ''' <param name="Value">削除したいオブジェクト</param>
    Public Sub Remove(ByVal Value As Parameter.CCopyCounterInfo)
        ' CollectionBase raises ArgumentException when the value is not in the list.
        Me.List.Remove(Value)
    End Sub

    ''' <summary>基本カウンター情報リスト中に指定のオブジェクトが存在するかどうか調べます</summary>
    ''' <param name="Value">検索するオブジェクト</param>
    ''' <returns>リスト中に値を持つ場合は true、それ以外の場合はfalse</returns>
    Public Function Contains(ByVal Value As Parameter.CCopyCounterInfo) As Boolean
        Dim bolRet As Boolean
        bolRet = Me.List.Contains(Value)
        Return bolRet
    End Function

    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>基本カウンター情報カウンターリストのコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCCopyCounterInfoListオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCCopyCounterInfoListオブジェクトを返します</remarks>
    Public Function Copy() As CCopyCounterInfoList
        Dim objCopy As New CCopyCounterInfoList()
        For i As Integer = 0 To Count - 1
            ' Copying each entry in order keeps positions aligned, which Equals relies on.
            objCopy.Add(Item(i).Copy)
        Next
        Return objCopy
    End Function

    ''' <summary>基本カウンター情報カウンターリストの比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
        Dim bRet As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Count - 1
            ' Order matters, so the same entries in a different order make the lists unequal.
            ' objInfo's entry runs its own Equals against ours.
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                bRet = False
                Return bRet
            End If
        Next
        bRet = True
        Return bRet

    End Function

    ''' <summary>枚数を取り出します</summary>
    ''' <param name="_Type">欲しい枚数</param>
    Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
        ' For example, BwLarge becomes "BwLarge", which must equal an entry's Type exactly.
        Dim strType As String = _Type.ToString
        ' Count here is the list size, while Item(i).Count on the next line is the entry's own
        ' value. Only the first matching entry is used.
        For i As Integer = 0 To Count - 1
            If Item(i).Type.Equals(strType) Then Return Convert.ToInt64(Item(i).Count)
        Next i
        ' -1 means no entry has the requested Type, which includes an empty list. Callers must
        ' tell it apart from a real count of 0.
        Return -1
    End Function

#End Region

End Class

End Namespace
