' Typed list of external certificate entries built on CollectionBase, which keeps the items in its
' inner list and validates them on every add, insert and set. The public methods pass straight
' through to that inner list with the element type fixed. Copy makes a deep copy by calling each
' entry's Copy in order. Equals treats two lists as equal only when they hold equal entries at the
' same positions.
Namespace AdminInfo

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> Public Class CExternalCertificateInfoList
    Inherits System.Collections.CollectionBase


#Region "パブリックプロパティ"
    ''' <summary>証明書保有リスト</summary>
    ''' <param name="index">リスト番号指定</param>
    ''' <value>証明書情報</value>
    ''' <returns>証明書情報</returns>
    Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
        Get
            ' The cast holds for values stored through this class, because Add, Insert and the
            ' setter accept only this element type. An index outside 0 to Count-1 raises
            ' ArgumentOutOfRangeException.
            Return CType(Me.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
        End Get
        Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List(index) = Value
        End Set
    End Property
#End Region


#Region "パブリックメソッド"
    ''' <summary>証明書保有リストにリストを追加します</summary>
    ''' <param name="Value">リストに追加する証明書情報</param>
    ''' <returns>追加した時のインデックス値</returns>
    Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
        Dim intRet As Integer
        ' CollectionBase rejects Nothing here with ArgumentNullException. The returned value is
        ' the new item's position, which equals the Count before the call.
        intRet = Me.List.Add(value)
        Return intRet
    End Function

    ''' <summary>証明書保有リストの指定オブジェクトのインデックス値を検索します</summary>
    ''' <param name="Value">インデックス値を検索したい証明書情報</param>
    ''' <returns>値に一致する最初のインデックス</returns>
    ''' <remarks>リストされていないオブジェクトは-1を返します</remarks>
    Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
        Dim intRet As Integer
        ' Matching follows ArrayList.IndexOf, which compares through Object.Equals(Object). A
        ' separately built entry with identical values is therefore found only if the element
        ' class overrides that method.
        intRet = Me.List.IndexOf(value)
        Return intRet
    End Function

    ''' <summary>証明書保有リストにオブジェクトを挿入します</summary>
    ''' <param name="index">挿入する位置のインデックス</param>
    ''' <param name="Value">挿入するオブジェクト</param>
    ''' <remarks>指定したインデックスより大きいインデックス値を持つ要素は、コレクションの末端の方向に移されます</remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
        ' Valid positions run from 0 to Count; inserting at Count appends.
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>証明書保有リストから指定のインスタンスを削除します</summary>
    ''' <param name="Value">削除したいオブジェクト</param>
    Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
        ' CollectionBase raises ArgumentException when the value is not in the list, so check
        ' Contains first if the value may be absent.
        Me.List.Remove(value)
    End Sub

    ''' <summary>証明書保有リスト中に指定のオブジェクトが存在するかどうか調べます</summary>
    ''' <param name="Value">検索するオブジェクト</param>
    ''' <returns>リスト中に値を持つ場合は true、それ以外の場合はfalse</returns>
    Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
        Dim bolRet As Boolean
        bolRet = Me.List.Contains(value)
        Return bolRet
    End Function

    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>証明書保有リストリストのコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCExternalCertificateInfoListオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCExternalCertificateInfoListオブジェクトを返します</remarks>
    Public Function Copy() As CExternalCertificateInfoList
        Dim objCopy As New CExternalCertificateInfoList()
        ' Order is preserved, so Item(i) of the copy is the copy of Item(i) here, which keeps
        ' Equals positions aligned.
        For i As Integer = 0 To Count - 1
            objCopy.Add(Item(i).Copy)
        Next
        Return objCopy
    End Function

    ''' <summary>証明書保有リストリストの比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
        Dim bRet As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Count - 1
            ' The other list's entry calls its Equals with our entry. Lists [A, B] and [B, A]
            ' return False even though they hold the same entries.
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                bRet = False
                Return bRet
            End If
        Next
        bRet = True
        Return bRet
    End Function
#End Region

End Class

End Namespace
