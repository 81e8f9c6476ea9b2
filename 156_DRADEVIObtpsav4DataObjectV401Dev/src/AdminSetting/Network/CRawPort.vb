Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:RawPort<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(TypeName:="RawPort")> _
    Public Class CRawPort

#Region "Property"

        ''' <summary>
        ''' This is serialized under the element name PortInfoList, not the property name. Renaming
        ''' the property leaves stored XML readable, but changing ElementName does not.
        ''' </summary>
        Private myPortSettingList As New Parameter.CPortSettingList
        ''' <summary>ポート情報リスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        <Xml.Serialization.XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        ''' <summary>PortSettingList_MaxValue</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const PortSettingList_MAX As Integer = 6

#End Region

        ''' <summary>
        ''' CRawPortオブジェクトのコピー
        ''' </summary>
        ''' <returns>CRawPortオブジェクト</returns>
        ''' <history>2012/05/22 8th Integration Add</history>
        ''' <remarks></remarks>
        Public Function Copy() As CRawPort
            Dim objInfo As New CRawPort

            With objInfo
                ' Goes through the list's own Copy instead of assigning the same list reference to
                ' the new object.
                .PortSettingList = Me.PortSettingList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CRawPortオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCRawPortオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <history>2012/05/22 8th Integration Add</history>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If Not PortSettingList.Equals(.PortSettingList) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' ポート情報リスト(SA設定無しを除く)から、引数に指定されたIndexに等しいものを取り出し、返す
        ''' </summary>
        ''' <param name="_Index">対象とするIndex</param>
        ''' <return>対象とされたIndexに対応する要素</return>
        ''' <history>2012/05/22 8th Integration Add</history>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting

            ' An empty list skips the loop and returns Nothing. If several entries share the same
            ' Index, the first one wins. Callers must test the result for Nothing before using it.
            For index As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(index).Index = _Index Then
                    Return myPortSettingList.Item(index)
                End If
            Next

            '合致する要素を発見できなかった場合、nullを返す
            Return Nothing

        End Function
    End Class

End Namespace
