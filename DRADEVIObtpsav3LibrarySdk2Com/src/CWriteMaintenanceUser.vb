Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

''' <summary>
''' Writes the user maintenance to one locked device: each user of TargetDevice.DeviceData (made by
''' the wizard for this device) is set or deleted by its authentication number as its edit flag
''' asks. A device that another job has locked is not written.
''' </summary>
Public Class CWriteMaintenanceUser
    Inherits CEntryAccess

    Public Sub New(ByVal logFolder As String)
        MyBase.New(logFolder)
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunAccess("WriteMaintenanceUser", True, AddressOf WriteUsers)
    End Function

    Private Function WriteUsers() As Boolean
        For Each user As CUserInfo In TargetDevice.DeviceData.Authentication.UserCollection
            Dim setting As Parameter.CAuthUserSetting = user.AuthUserSetting
            If Not WriteEntry(user.EditFlag, "UserAuthSetting", "UserAuthSetting", "AuthUserSetting", "AuthNo", setting.AuthNo, setting) Then Return False
        Next
        Return True
    End Function

End Class
