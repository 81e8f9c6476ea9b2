' Holds the RAW port printing settings as one port-setting list serialized under the type name
' RawPort, with Copy and Equals delegating to that list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' RAWポート印刷設定のデータオブジェクトを表します
	''' </summary>
    <XmlType(TypeName := "RawPort")> _
    Public Class CRawPort
        Private myPortSettingList As CPortSettingList

        Public Const PortSettingList_MAX As Integer = 6

        ''' <summary>
        ''' The list is written to XML under the element name PortInfoList rather than the property
        ''' name.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        Public Sub New()
            ' Created empty so Copy, Equals and GetItemByIndex can use it at once.
            myPortSettingList = New CPortSettingList
        End Sub

        Public Function Copy() As CRawPort
            Dim objCopy As New CRawPort

            objCopy.PortSettingList = PortSettingList.Copy()

            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If PortSettingList.Equals(.PortSettingList) = False Then Return False
            End With

            Return True

        End Function


        ''' <summary>
        ''' Scans the list from the start and returns the first entry whose Index equals _Index, or
        ''' Nothing when none matches or the list is empty, so callers must check for Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            For intCounter As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList(intCounter).Index = _Index Then
                    Return myPortSettingList(intCounter)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
