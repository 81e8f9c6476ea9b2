' Holds the paper-feed-tray part of the permanent admin settings as a single tray-setting
' collection behind one unchecked property. Copy builds a new CPaperFeedTray whose collection
' comes from the collection's own Copy, and Equals leaves the whole verdict to the collection's
' Equals.
Option Strict On
Option Explicit On
Imports System.IO.IsolatedStorage
Namespace AdminSetting.Permanent
    Public Class CPaperFeedTray
#Region "Field variables"
        ''' <summary>
        ''' The collection is created with the instance, so Copy and Equals can run at once.
        ''' </summary>
        Private myTraySettingList As New Device.AdminSetting.Permanent.Parameter.CTraySettingCollection

#End Region


#Region "Properties"
        ' --------------------------------------
        ' TraySetting List
        ' --------------------------------------
        ''' <summary>
        ''' Device.AdminSetting.Permanent.Parameter.CTraySettingCollection
        ''' </summary>
        Public Property TraySettingList() As Device.AdminSetting.Permanent.Parameter.CTraySettingCollection
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
            Get
                Return myTraySettingList
            End Get
        End Property
#End Region


#Region "Copy"
        ' --------------------------------------------------------------------------------
        ' Copy
        ' --------------------------------------------------------------------------------
        Public Function Copy() As CPaperFeedTray
            Dim objCopyTo As New CPaperFeedTray
            With objCopyTo
                ' The collection's Copy replaces the default collection of the new instance.
                .TraySettingList = Me.TraySettingList.Copy
            End With
            Return objCopyTo
        End Function

#End Region

#Region "Equals"
        ' --------------------------------------------------------------------------------
        ' Equals
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            ' objInfo must not be Nothing. The result is exactly the collection's Equals result.
            With objInfo
                If Me.TraySettingList.Equals(.TraySettingList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
