Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' RAWポート設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="RawPort")> _
Public Class CRawPort
        ''' <summary>
        '''  ポート番号リスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortSettingList As New CPortSettingList

        ''' <summary>
        ''' ポート番号リストの最大数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PortSettingList_MAX As Integer = 6


        ''' <summary>
        ''' ポート番号リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As CPortSettingList
            Get
                ' Serialized under the element name PortInfoList rather than the property name.
                ' Renaming the property keeps the XML the same; changing ElementName changes it.
                Return myPortSettingList
            End Get
            Set(ByVal value As CPortSettingList)
                myPortSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CRawPort
            Dim objInfo As CRawPort = New CRawPort()
            With objInfo
                .PortSettingList = PortSettingList.Copy()
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CRawPort instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not (PortSettingList.Equals(.PortSettingList)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 指定のインデックスに該当するアイテムを取得する。
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            ' Linear scan that returns the first entry whose Index matches, so later duplicates
            ' are never reached. Returns Nothing when no entry matches, and callers must check for
            ' that.
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(i).Index = _Index Then
                    Return myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
