' A typed CollectionBase of CExternalCertificateInfo entries for XmlSerializer in the
' DataObjectV5211.Device.AdminInfo namespace. Add, IndexOf, Insert, Remove and Contains pass
' straight through to the base's inner List. Copy clones each entry through its own Copy, and
' Equals compares the entries position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.ExternalCertificateInfo
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
Public Class CExternalCertificateInfoList
    Inherits CollectionBase

#Region "メンバー定義"
#End Region

#Region "コンストラクタ"

#End Region

#Region "プロパティ定義"
    ''' <summary>
    ''' The getter casts whatever the inner list holds at that position, and valid indexes run from
    ''' 0 to Count - 1.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CExternalCertificateInfo
        Get
            Return CType(List(index), CExternalCertificateInfo)
        End Get
        Set(ByVal Value As CExternalCertificateInfo)
            List(index) = Value
        End Set
    End Property
#End Region

#Region "メソッド定義"

    '
    ' メソッド
    '

    ' 追加
    Public Function Add(ByVal value As CExternalCertificateInfo) As Integer

        ' Returns the index the entry was stored at, which equals the Count before the call.
        Return (List.Add(value))

    End Function

    ' 指定オブジェクトへのインデックスを検索
    Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer

        Return (List.IndexOf(value))

    End Function

    ' 挿入
    Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)

        List.Insert(index, value)

    End Sub

    ' 削除
    Public Sub Remove(ByVal value As CExternalCertificateInfo)

        List.Remove(value)

    End Sub

    ' 含有チェック
    ' （オブジェクトが含まれていればTrueを返す）
    Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean

        Return (List.Contains(value))

    End Function

    ''' <summary>
    ''' Keeps the entry order, so item i of the clone is the copy of item i here.
    ''' </summary>
    Public Function Copy() As CExternalCertificateInfoList
        Dim cloned As CExternalCertificateInfoList = New CExternalCertificateInfoList()
        Dim i As Integer

        For i = 0 To Me.Count - 1
            cloned.Add(Me.Item(i).Copy())
        Next
        Return cloned
    End Function
    ''' <summary>
    ''' DirectCast to the same type leaves the reference unchanged. Nothing or a different count
    ''' gives False. Otherwise each target entry's Equals is called with the entry at the same index
    ''' here, so a reordered list counts as unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
        Dim target As CExternalCertificateInfoList = DirectCast(objInfo, CExternalCertificateInfoList)
        If (target Is Nothing) Then Return False
        If (target.Count <> Me.Count) Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If (Not target.Item(i).Equals(Me.Item(i))) Then Return False
        Next
        Return True
    End Function
#End Region


End Class
End Namespace
