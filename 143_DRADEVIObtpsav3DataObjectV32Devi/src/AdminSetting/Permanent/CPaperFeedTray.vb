' Wraps a collection of tray settings for XML serialization. Copy and Equals hand the work to the
' collection's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CPaperFeedTray

#Region "Private Fields"

        Private myTraySettingList As New CTraySettingCollection

#End Region

#Region "Properties"

        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

#End Region

#Region "Constructors"

        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor such as this one. The tray
        ''' list is already created by its field initializer.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Functions and Subroutines"

        Public Function Copy() As CPaperFeedTray
            Dim objInfo As New CPaperFeedTray
            With objInfo
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and neither may this instance's tray list, or
                ' NullReferenceException is thrown.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
