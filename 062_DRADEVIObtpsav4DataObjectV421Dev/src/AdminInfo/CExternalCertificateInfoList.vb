' Keeps an ordered, strongly typed collection of external certificate entries on top of
' CollectionBase. The typed indexer, Add, Insert, Remove, IndexOf and Contains all forward to the
' inner List. Copy and Equals walk the entries by index, so order is part of the value: two lists
' with the same entries in a different order compare unequal.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 外部証明書情報群の定義クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV421.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

#Region "Properties"
        ''' <summary>
        ''' 追加されているCExternalCertificateInfoを取得または設定
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' Items added through these typed members always cast back cleanly. An index
                ' outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(Me.List.Item(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Constractor"
        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Overridable Methods"
        ''' <summary>
        ''' 新しいオブジェクトをコレクションへ追加
        ''' </summary>
        Public Overloads Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Appends the entry at the end and returns its zero-based position, for example 0 for
            ' the first entry added and 2 for the third.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトのインデックスを検索
        ''' </summary> 
        Public Overloads Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' インデックスを指定して、コレクションへエントリを挿入
        ''' </summary> 
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したオブジェクトをコレクションから取り除く
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Remove(value)
        End Sub


        ''' <summary>
        ''' 指定したオブジェクトがコレクションに含まれているかを検索
        ''' </summary>
        Public Overloads Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CExternalCertificateInfoList
            ' Builds a new list and appends each element's own Copy in index order. An empty list
            ' yields an empty copy, and every entry keeps its position.
            Dim retCCertificateInfoList As CExternalCertificateInfoList = New CExternalCertificateInfoList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                retCCertificateInfoList.Add(Me.Item(i).Copy())
            Next
            Return retCCertificateInfoList
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            ' Nothing and a differing Count are rejected before the loop, which lets the loop
            ' index both lists from 0 to Count-1. Element equality is left to each entry's Equals,
            ' with objInfo's element as the receiver, and False comes back at the first pair that
            ' differs.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
