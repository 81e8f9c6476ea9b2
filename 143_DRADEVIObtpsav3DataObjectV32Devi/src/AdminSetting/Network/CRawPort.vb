' Wraps the raw-port settings list for XML serialization and adds a lookup that finds one port
' setting by its Index text. Copy and Equals defer to the list's own methods.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    '''RawPort設定管理用情報オブジェクト
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CRawPort

        '----メンバ変数------------------------------------------------------------------
        Private myPortSettingList As New CPortSettingList

        '----定数------------------------------------------------------------------------
        Public Const PortSettingList_MAX As Integer = 6

        '定数の追加

        '----Public---------------------------------------------------------------------
        ''' <summary>
        ''' ポート設定情報リスト
        ''' </summary>
        Public Property PortSettingList() As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        '----Functions------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CRawPort
            ' The copy receives the result of the list's own Copy instead of this object's list
            ' reference.
            Dim ret As New CRawPort
            With ret
                .PortSettingList = PortSettingList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">このオブジェクトと比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If PortSettingList.Equals(.PortSettingList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 検索した結果によるアイテムリストの取得
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting

            ' Scans linearly from position 0 and returns the first entry whose Index matches, so
            ' with duplicates the earliest one wins. For example, in a list indexed "1", "2", "1",
            ' searching for "1" returns position 0. When nothing matches, the method returns
            ' Nothing, so callers must check the result before use.
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
