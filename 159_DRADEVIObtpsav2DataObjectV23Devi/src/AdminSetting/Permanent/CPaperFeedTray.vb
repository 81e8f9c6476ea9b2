' Wraps the tray setting collection of the permanent admin settings in an XML-serializable object;
' Copy delegates to the collection's Copy and Equals to the collection's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CPaperFeedTray
        Private myTraySettingList As New Parameter.CTraySettingCollection
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return (myTraySettingList)
            End Get
            Set(ByVal Value As Parameter.CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

        Public Function Copy() As CPaperFeedTray

          Dim objInfo As New CPaperFeedTray
            With objInfo
                ' The default collection created by New CPaperFeedTray is replaced by the
                ' collection's own copy.
                .TraySettingList = TraySettingList.Copy()
            End With
            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            With objInfo
                ' objInfo must not be Nothing, or this access throws.
                If Not TraySettingList.Equals(.TraySettingList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
