Option Strict On
Option Explicit On

Imports System.Xml.Serialization


Namespace AdminSetting.Network.Parameter

'コレクションクラス
<XmlTypeAttribute(TypeName:="IpsecSaInfoList")> _
Public Class CIpsecSaInfoList
    Inherits CollectionBase

#Region "Constデータ"
    'TCP/IP画面でのIPsec設定数 (IPsecポリシー数) ※netif 用
    Public Const MAX_COUNT As Integer = 10


#End Region


#Region " Indexer "
    Default Public Property Item(ByVal index As Integer) As CIpsecSaInfo
        Get
            Return CType(Me.List(index), CIpsecSaInfo)
        End Get
        Set(ByVal value As CIpsecSaInfo)
            Me.List(index) = value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' Add and Insert do not enforce MAX_COUNT, so callers must keep Count within it.
    ''' </summary>
    Public Function Add(ByVal value As CIpsecSaInfo) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CIpsecSaInfo) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecSaInfo)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CIpsecSaInfo)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CIpsecSaInfo) As Boolean
        Return MyBase.List.Contains(value)
    End Function
#End Region

#Region " Methodのオーバーライド"

    ''' <summary>
    ''' コレクションを値渡しでコピーする
    ''' </summary>
    ''' <returns>CIpsecSaInfoListコレクション自体</returns>
    ''' <remarks>値渡し</remarks>
    Public Function Copy() As CIpsecSaInfoList

        ' Each element is copied, so the new list shares no CIpsecSaInfo with this one.
        Dim objNew As New CIpsecSaInfoList()
        For intIndex As Integer = 0 To Me.Count - 1
            objNew.Add(Me.Item(intIndex).Copy)
        Next
        Return objNew
    End Function

    ''' <summary>
    ''' == equalsメソッド ==
    ''' </summary>
    ''' <param name="objInfo">比較するコレクションオブジェクト</param>
    ''' <returns>Boolean</returns>
    ''' <remarks>等しい場合true、異なる場合false</remarks>
    Public Function Equals(ByVal objInfo As CIpsecSaInfoList) As Boolean

        'nullの場合、異なる
        If objInfo Is Nothing = True Then Return False
        'Collectionの要素数が異なる場合、異なる
        If objInfo.Count <> Me.Count Then Return False
        'Collection内の要素比較
        For intIndex As Integer = 0 To Count - 1
            ' The comparison is positional, so the same SAs in another order are unequal. A
            ' Nothing element throws.
            If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
        Next
        ' 等しい
        Return True
    End Function

#End Region

#Region " 値が存在するのかをチェック "

    ''' <summary>
    ''' IsEnable
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>設定が存在するか</remarks>
    Public Function IsEnable() As Boolean
        ' Returns True at the first entry that is on, and an empty list gives False. IsEntry
        ' throws for an Entry string that does not convert to Boolean, and that exception reaches
        ' the caller.
        For intIndex As Integer = 0 To Count - 1
            If Me.Item(intIndex).IsEntry Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 重複設定が存在するか
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Function IsDuplicateEspAh() As Boolean

        ' Counts only enabled entries whose SecurityProtocol is Esp_Ah, and a single such entry is
        ' allowed. Example: enabled Esp_Ah rows 0 and 2 plus a disabled one at row 1 give a count
        ' of 2, so the result is True.
        Dim intCount As Integer = 0

        For i As Integer = 0 To Count - 1
            If Me.Item(i).IsEntry Then
                ' This literal equals CIpsecSaInfo.SecurityProtocol_EspAh and must change with it.
                If Me.Item(i).SecurityProtocol = "Esp_Ah" Then
                    intCount = intCount + 1
                End If
            End If
        Next
        If intCount > 1 Then Return True
        Return False
    End Function

#End Region

End Class

End Namespace
