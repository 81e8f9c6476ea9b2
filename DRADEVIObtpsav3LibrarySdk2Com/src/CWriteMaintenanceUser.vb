Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

''' <summary>
''' Writes the user maintenance to one locked device: each user of TargetDevice.DeviceData (made by
''' the wizard for this device) is set or deleted by its authentication number as its edit flag
''' asks, with its card or biometric data of the device's kind. A device that another job has
''' locked is not written.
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
        Dim reader As New Device.AdminSetting.Permanent.CAuthDeviceSetting
        If Not ReadAuthDevice(reader) Then Return False
        For Each user As CUserInfo In TargetDevice.DeviceData.Authentication.UserCollection
            Dim setting As Parameter.CAuthUserSetting = user.AuthUserSetting
            If Not WriteEntry(user.EditFlag, "UserAuthSetting", "UserAuthSetting", "AuthUserSetting", "AuthNo", setting.AuthNo, setting) Then Return False
            If Not WriteAuthData(user, reader) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' A user's card ID or finger template of the kind the device authenticates with (a FeliCa or
    ''' MIFARE card, the first or second (Au102) biometric reader), as bulk maintenance (004) marks
    ''' its per-kind data: deleted (Delete), or set where it holds data that the editor, the card-ID
    ''' import or a sync gave it (Replace, Modify, Unchanged: a FeliCa card or Au102 finger just read, Insert, Append).
    ''' A user the device has not numbered yet has none written.
    ''' </summary>
    Private Function WriteAuthData(ByVal user As CUserInfo, ByVal reader As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        Dim data As Parameter.CUserAuthData = user.UserAuthData
        Dim value As String
        Dim flag As Device.Common.CEnumDefine.EEditFlag
        Dim cardType As String = ""
        If reader.AuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            If reader.BiometricAuthSetting.BiometricAuthDeviceType = "Au102" Then
                value = data.AuthDataBio2 : flag = data.BioEditFlag2
            Else
                value = data.AuthDataBio : flag = data.BioEditFlag
            End If
        ElseIf reader.IsFelica() Then
            value = data.AuthDataFelica : flag = data.FelicaEditFlag : cardType = Parameter.CUserAuthData.CARD_FELICA
        ElseIf reader.IsMifare() Then
            value = data.AuthDataMifare : flag = data.MifareEditFlag : cardType = Parameter.CUserAuthData.CARD_MIFARE
        Else
            Return True
        End If
        Dim authNo As String = user.AuthUserSetting.AuthNo
        If String.IsNullOrEmpty(authNo) Then Return True
        Select Case flag
            Case Device.Common.CEnumDefine.EEditFlag.Delete
                Return DeleteEntry("UserAuthData", "AuthNo", authNo)
            Case Device.Common.CEnumDefine.EEditFlag.Replace, Device.Common.CEnumDefine.EEditFlag.Modify, Device.Common.CEnumDefine.EEditFlag.Unchanged, Device.Common.CEnumDefine.EEditFlag.Insert, Device.Common.CEnumDefine.EEditFlag.Append
                If String.IsNullOrEmpty(value) Then Return True
                Return SetEntry("UserAuthData", String.Format("<UserAuthData><AuthNo>{0}</AuthNo><DeviceAuthMethod>{1}</DeviceAuthMethod><CardType>{2}</CardType><AuthData>{3}</AuthData></UserAuthData>", _
                    Escape(authNo), Escape(reader.DeviceAuthMethod), cardType, Escape(value)))
            Case Else
                Return True
        End Select
    End Function

End Class
