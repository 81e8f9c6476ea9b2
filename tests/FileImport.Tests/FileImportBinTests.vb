Imports System.Windows.Forms
Imports V2 = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Backup
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

''' <summary>
''' The BIN import of 142: a device file saved the way a v2 plugin saves its local file (a backup
''' container, AES-encrypted with the user's key) read back through the controller, the key typed
''' into the key dialog.
''' </summary>
Public Class FileImportBinTests

    Private Shared Function SaveDeviceFile(ByVal key As String) As String
        Dim device As New CDevice
        For Each user As String() In {New String() {"alice", "Registered"}, New String() {"bob", "Appended"}, New String() {"carol", "Deleted"}}
            Dim info As New Device.UserAuth.CUserInfo
            info.AuthUserSetting.UserName = user(0)
            info.AuthUserSetting.Address = user(0) & "@example.com"
            info.EditFlag = CType([Enum].Parse(GetType(CEnumDefine.EEditFlag), user(1)), CEnumDefine.EEditFlag)
            device.DeviceDataB02.Authentication.UserCollection.Add(info)
        Next
        Dim management As New MfpData.DeviceManagement.CBackupDeviceManagementInfo
        management.ModelName = "model"
        ' The same two calls as the v2 SdkLib's CLocalFileConctol.SaveLocalFile.
        Dim container As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(management, device)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "fileimport-device.bin")
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, path, key))
        Return path
    End Function

    ''' <summary>Runs a USER import of the file, typing typedKey into the key dialog.</summary>
    Private Shared Function Import(ByVal path As String, ByVal typedKey As String, ByRef dialogs As List(Of String)) As V2.Data.CResult
        Dim request As New V2.Data.CRequest
        request.ImportItem = V2.Constant.Fixed.EImportItem.USER
        request.ImportData.FileName = path
        request.ImportLimitSetting.Limit = V2.Constant.Fixed.ELimit.LIMIT_NO
        Using driver As New WizardDriver(False), keyTimer As New Timer With {.Interval = 100}
            AddHandler keyTimer.Tick,
                Sub()
                    If Application.OpenForms.Count = 0 Then Return
                    Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                    If dialog.GetType().Name <> "FInputCryptoKey" OrElse Not dialog.Visible Then Return
                    keyTimer.Stop()
                    dialog.Controls.Find("txtPassword", True)(0).Text = typedKey
                    Dim ok As Button = CType(dialog.Controls.Find("btnOK", True)(0), Button)
                    dialog.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                End Sub
            keyTimer.Start()
            Dim result As V2.Data.CResult = New V2.CFileImportController().Execute(request)
            dialogs = driver.Dialogs
            Return result
        End Using
    End Function

    <Fact>
    Public Sub BinSavedByThePlugin_ImportsWithItsKey_AndIsRefusedWithAnother()
        Dim path As String = SaveDeviceFile("secret-key")
        Dim dialogs As List(Of String) = Nothing

        Dim result As V2.Data.CResult = Import(path, "secret-key", dialogs)
        Assert.Equal(V2.Constant.Fixed.EStatus.OK, result.Status)
        Assert.Equal(V2.Constant.Fixed.EFileClass.BIN, result.FileClass)
        ' Only the users the device holds as registered, appended or modified are offered.
        Dim users As Device.UserAuth.CUserInfoCollection = result.DataObject.DeviceData.Authentication.UserCollection
        Assert.Equal(2, users.Count)
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
        Assert.Equal("bob@example.com", users(1).AuthUserSetting.Address)

        result = Import(path, "wrong-key", dialogs)
        Assert.Equal(V2.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD, result.Status)
        ' Refused before any wizard page opens.
        Assert.DoesNotContain("FFileImportSelectRecord", dialogs)
    End Sub

End Class
