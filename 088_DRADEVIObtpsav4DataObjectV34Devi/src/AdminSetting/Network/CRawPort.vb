' Holds Raw printing settings as one list of port settings, serialized under the element name
' PortInfoList. Copy and Equals hand off to the list's own Copy and Equals, and GetItemByIndex
' finds an entry by its Index value.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CRawPort
    ' 説明 : Raw 印刷
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2010.07.20
    '       
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort

#Region "<< Define >>"

        ''' <summary>
        ''' The maximum of 6 port settings is a constant for callers; the PortSettingList setter
        ''' takes any list.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

#End Region

        Private myPortSettingList As New Parameter.CPortSettingList
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>Raw 印刷をコピーします</summary>
        ''' <returns>コピーしたRaw 印刷</returns>
        Public Function Copy() As CRawPort

            Dim work As New CRawPort

            With work
                .PortSettingList = PortSettingList.Copy()

            End With

            Return work

        End Function
        ''' <summary>
        ''' Raw 印刷の比較
        ''' </summary>
        ''' <param name="objInfo">比較するRaw 印刷</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function [Equals](ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If Not PortSettingList.Equals(.PortSettingList) Then
                    Return False
                End If
            End With

            Return True

        End Function
#End Region

        ''' <summary>
        ''' Scans the list from the start and returns the first entry whose Index equals _Index
        ''' under VB's = comparison. It returns Nothing when the list is empty or no entry matches.
        ''' With duplicate Index values, only the first is reachable.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting

            Dim intLoopCnt As Integer

            For intLoopCnt = 0 To Me.myPortSettingList.Count - 1

                If Me.myPortSettingList.Item(intLoopCnt).Index = _Index Then
                    Return Me.myPortSettingList.Item(intLoopCnt)
                End If

            Next

            Return Nothing

        End Function

    End Class
End Namespace
