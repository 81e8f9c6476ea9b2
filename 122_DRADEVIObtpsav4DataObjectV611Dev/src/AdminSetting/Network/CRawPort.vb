' Wraps the list of raw port settings for XML serialization under the type name RawPort and emits
' the list as a PortInfoList element. Copy and Equals delegate to the list's own methods, and
' GetItemByIndex finds one entry by its Index value.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("RawPort")> _
    Public Class CRawPort

#Region "メンバー"

        Private myPortSettingList As New Parameter.CPortSettingList

#End Region

#Region "定数"

        ''' <summary>
        ''' Public constant for the port-setting list size, six; GetItemByIndex does not rely on it
        ''' and walks the list's actual Count.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

#End  Region

#Region "プロパティ"

        ''' <summary>
        ''' ポート設定リスト
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal value As Parameter.CPortSettingList)
                myPortSettingList = value
            End Set
        End Property

#End Region

        Public Sub New()

        End Sub

        Public Function Copy() As CRawPort
            Dim objNew As New CRawPort
            With objNew
                .PortSettingList = PortSettingList.Copy
            End With
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not PortSettingList.Equals(.PortSettingList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' インデックス指定で該当のポート設定を取ってくる
        ''' </summary>
        ''' <param name="_Index">ポート設定リストインデックス</param>
        ''' <returns>ポート設定情報が取得できればポート設定を、できなければNothing</returns>
        ''' <remarks>該当無しの場合Nothing</remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            ' Linear scan from the start, so when Index values are duplicated the first match
            ' wins. An empty list or no match falls through to Nothing, which callers have to
            ' check for.
            For i As Integer = 0 To Me.myPortSettingList.Count - 1
                If Me.myPortSettingList(i).Index = _Index Then
                    Return Me.myPortSettingList(i)
                End If
            Next

            Return Nothing

        End Function


    End Class
End Namespace
