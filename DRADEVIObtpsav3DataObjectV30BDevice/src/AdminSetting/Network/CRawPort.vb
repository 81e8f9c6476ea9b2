Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のプロトコル情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CRawPort
    ''' <summary>
    ''' プロトコル情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>プロトコル情報リスト</value>
    ''' <returns>プロトコル情報リスト</returns>
    ''' <see cref="CPortSetting"></see>
    Public Property PortSettingList() As New Parameter.CPortSettingList

    ''' <summary>
    ''' プロトコル情報リスト上限数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PortSettingList_MAX As Integer = 6

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns>複製された情報オブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CRawPort
        ' Copies the list through its own Copy, so the copy does not hold the same list reference
        ' as this instance.
        Dim objAns As New CRawPort
        With objAns
            .PortSettingList = Me.PortSettingList.Copy
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' 下記の項目を判定対象とします。
    ''' <para>ポート情報リスト</para>
    ''' </example>
    Public Function Equals(ByVal objInfo As CRawPort) As Boolean
        Dim objOtherValue As CRawPort = objInfo
        ' Equality rests entirely on the list's own Equals. Nothing in this class checks the list
        ' length against PortSettingList_MAX (6).
        If Me.PortSettingList.Equals(objOtherValue.PortSettingList) = False Then Return False
        Return True
    End Function

    ''' <summary>
    ''' indexからプロトコル情報のアイテムを取得
    ''' </summary>
    ''' <param name="_Index">index</param>
    ''' <returns>取得したプロトコル情報のアイテム</returns>
    ''' <remarks></remarks>
    Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
        ' Linear scan that returns the first entry whose Index matches. It returns Nothing when no
        ' entry matches or the list is empty, so callers must check for Nothing.
        For i As Integer = 0 To Me.PortSettingList.Count - 1
            If Me.PortSettingList.Item(i).Index = _Index Then
                Return Me.PortSettingList.Item(i)
            End If
        Next i
        Return Nothing
    End Function

End Class
End Namespace
