' Wraps one tray-setting collection for the permanent admin settings. Copy builds a new instance
' whose collection comes from the collection's own Copy, and Equals defers entirely to the
' collection's Equals, so both are only as deep as that collection type makes them.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPaperFeedTray

#Region "Property"

        Private myTraySettingList As New Parameter.CTraySettingCollection
        ''' <summary>トレイ使用設定リスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property

#End Region

#Region "Method"


        ''' <summary>コピー</summary>
        Public Function Copy() As CPaperFeedTray
            Dim objNewClass As New CPaperFeedTray
            With objNewClass
                .TraySettingList = Me.TraySettingList.Copy
            End With
            Return objNewClass
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' objInfo must not be Nothing, since the With block reads its TraySettingList
                ' before any check.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
