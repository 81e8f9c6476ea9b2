' Wraps a list of raw-port settings for XML serialization, written under the element name
' PortInfoList. Copy duplicates the list through its own Copy, and Equals delegates to the list's
' Equals. GetItemByIndex finds a single entry by its Index value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="RawPort")> _
    Public Class CRawPort
        Private myPortSettingList As CPortSettingList      ' PortSettingList
        Public Sub New()
            myPortSettingList = New CPortSettingList()
        End Sub

        Public Function Copy() As CRawPort
            Dim theInfo As New CRawPort
            With theInfo
                .PortSettingList = PortSettingList.Copy()
            End With
            Return theInfo
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not PortSettingList.Equals(.PortSettingList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlElement writes this member as PortInfoList, so renaming the property does not change
        ''' the XML.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
         Public Property PortSettingList() As CPortSettingList   ' PortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal _Value As CPortSettingList)
                myPortSettingList = _Value
            End Set
        End Property               ' PortSettingList


        ' PortSettingList limit
        Public Const PortSettingList_MAX As Integer = 6      ' Max = 6

        ''' <summary>
        ''' Scans from the first entry and returns the first whose Index equals _Index, so with
        ''' duplicate Index values the later entries are never returned. Returns Nothing when no
        ''' entry matches or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(_Index As String) As CPortSetting
            Dim i As Integer

            For i = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(i).Index = _Index Then
                    Return myPortSettingList.Item(i)
                End If
            Next i

            Return Nothing
        End Function
    End Class             ' RawPort
End Namespace
