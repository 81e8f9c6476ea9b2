Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' 外部証明書情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")>
    Public Class CExternalCertificateInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' プロパティ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(Me.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns the index where the element was placed. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Matching uses the elements' Object.Equals(Object), so a typed Equals overload is not
            ' consulted. Returns -1 when the value is absent.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在確認
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CExternalCertificateInfoList
            ' Each element is copied through its own Copy and appended in the same order. An empty
            ' list yields an empty copy.
            Dim wNewInstance As New CExternalCertificateInfoList()
            For Index As Integer = 0 To Count - 1 Step 1
                wNewInstance.Add((Me.Item(Index).Copy))
            Next
            Return wNewInstance

        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new 
        ''' </history>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Comparison is positional, so the same elements in a different order make the lists
            ' unequal. Each pair is compared by calling Equals on the argument's element.
            For Index As Integer = 0 To Count - 1 Step 1
                If objInfo.Item(Index).Equals(Me.Item(Index)) = False Then
                    Return False
                End If
            Next
            Return True

        End Function

    End Class
End Namespace
