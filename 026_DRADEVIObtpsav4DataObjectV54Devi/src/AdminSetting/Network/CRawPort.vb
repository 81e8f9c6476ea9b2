' Wraps the raw-port settings list, serialized as the PortInfoList element under type RawPort, and
' adds a lookup of a single entry by its Index value.
Namespace AdminSetting.Network

    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType(TypeName:="RawPort")> _
    Public Class CRawPort

#Region "定数・変数定義"
        ''' <summary>最大登録数 </summary>
        Public Const PortSettingList_MAX As Integer = 6

#End Region

#Region "プロパティの定義"
        ''' <summary>
        ''' Renames the element to PortInfoList in the XML while the property keeps its own name in
        ''' code.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return Me.myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                Me.myPortSettingList = Value
            End Set
        End Property

#End Region

#Region "メンバー変数の定義"

        Private myPortSettingList As New Parameter.CPortSettingList

#End Region

#Region "メソッド"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CRawPort
            Dim newObj As New CRawPort
            With newObj
                .PortSettingList = Me.PortSettingList.Copy
            End With
            Return newObj
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not Me.PortSettingList.Equals(.PortSettingList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Searches linearly from the start, so when Index values are duplicated the first entry
        ''' wins; an empty list or no match returns Nothing. The limit PortSettingList_MAX of 6 is
        ''' not checked here.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            For ii As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(ii).Index = _Index Then Return myPortSettingList.Item(ii)
            Next
            Return Nothing
        End Function

#End Region


    End Class

End Namespace
