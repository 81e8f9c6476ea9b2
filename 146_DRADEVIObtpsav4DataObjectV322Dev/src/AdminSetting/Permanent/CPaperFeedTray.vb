' Wraps a single tray-setting collection so it can be cloned and compared as one unit. Copy takes
' the collection's own Copy, and Equals returns the collection's own Equals result.
Namespace AdminSetting.Permanent
''' <summary>
''' CPaperFeedTrayの概要の説明です
''' </summary>
Public Class CPaperFeedTray
#Region "Member"
    Private myTraySettingList As New Parameter.CTraySettingCollection
#End Region

#Region "Property"
    Public Property TraySettingList() As Parameter.CTraySettingCollection
        Get
            Return myTraySettingList
        End Get
        Set(ByVal Value As Parameter.CTraySettingCollection)
            ' Stores the given reference. It must not be Nothing, since Copy and Equals call
            ' methods on it.
            myTraySettingList = Value
        End Set
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CPaperFeedTrayオブジェクト</returns>
    Public Function Copy() As CPaperFeedTray
        Dim objInfo As New CPaperFeedTray
        With objInfo
            .TraySettingList = Me.TraySettingList.Copy

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCPaperFeedTrayオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
        With objInfo
            ' objInfo must not be Nothing. The result is exactly that of the collection's Equals.
            If Me.TraySettingList.Equals(.TraySettingList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
