' Wraps the device's raw-port settings list for XML serialization. Copy and Equals delegate to the
' list, and GetItemByIndex looks up an entry by its Index value.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CRawPort

        ''' <summary>
        ''' Maximum number of port settings; nothing in this class checks the list against it.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        Private myPortSettingList As Parameter.CPortSettingList   'É|Å[Égê›íËâêÎ         

        Public Property PortSettingList() As Parameter.CPortSettingList         'É|Å[Égèﬁï†ÉäÉXÉg
            Get
                Return myPortSettingList
            End Get
            Set(ByVal value As Parameter.CPortSettingList)
                myPortSettingList = value
            End Set
        End Property

        Sub New()
            myPortSettingList = New Parameter.CPortSettingList
        End Sub

        Function Copy() As CRawPort
            Dim cClass As New CRawPort

            With cClass
                .PortSettingList = Me.PortSettingList.Copy
            End With
            Return cClass
        End Function
        Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                If Not Me.PortSettingList.Equals(objInfo.PortSettingList) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' Linear scan that returns the first entry whose Index equals _Index, so with duplicates
        ''' the earlier entry wins. It returns Nothing when no entry matches or the list is empty.
        ''' Example: entries indexed "1", "2" and "3" with _Index "2" give the second entry.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            For i As Integer = 0 To Me.myPortSettingList.Count - 1
                If Me.myPortSettingList(i).Index = _Index Then
                    Return Me.myPortSettingList(i)
                End If
            Next
            Return Nothing
        End Function
    End Class

End Namespace
