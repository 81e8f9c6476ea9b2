' Wraps one list of port setting entries for XML serialization. Copy and Equals hand off to the
' list's own methods, and GetItemByIndex searches the list by each entry's Index.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' RAWポート設定を表すクラス（「管理設定-ネットワーク機能」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CRawPort

        ''' <summary>
        ''' A cap of six entries, exposed to callers. The setter and GetItemByIndex do not check
        ''' list length against it.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        Private myPortSettingList As New CPortSettingList

#Region " プロパティ "

        Public Property PortSettingList() As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " 機能 "

        Public Function Copy() As CRawPort
            Dim result As New CRawPort
            With result
                .PortSettingList = Me.PortSettingList.Copy
            End With
            Return result
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Me.PortSettingList.Equals(.PortSettingList) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Scans linearly from position 0 and returns the first entry whose Index equals _Index, so
        ''' with duplicates the earliest entry wins. An empty list or no match returns Nothing,
        ''' which callers must check before use. _Index is a key matched against each entry's Index,
        ''' not a position in the list.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(i).Index = _Index Then
                    Return myPortSettingList.Item(i)
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
