' Device plugin for one device family, built on the shared abstract plugin base: it opens the
' device view form, lists the device keys it supports, saves and converts local data files,
' confirms the admin password and stamps last-access dates. The management info in
' m_TargetDeviceManagementInfo is the shared state: the form load and a successful admin
' confirmation replace it, and saving and the bulk-copy source task read it. Conversion to older
' data formats runs as a chain in which each step's output feeds the next. A sorted OID table
' searched by halving decides what IsNotPrinterDevice returns.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.Main

Public Class CGsLpMPh10Plugin
    Inherits DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AbstractDevicePlugin

    ''' <summary>
    ''' Twelve OID prefixes kept sorted in the order String.Compare gives, because Sys_BSearch
    ''' halves the range on that ordering and an entry out of order can make lookups miss. Each
    ''' entry is a key OID from GetTargetDeviceCollection with its last part removed, covering only
    ''' the .1 and .3 variants of each group.
    ''' </summary>
    Dim mySysOidTblNonePrinter As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.39.1", "1.3.6.1.4.1.18334.1.1.1.2.1.39.3", _
                                              "1.3.6.1.4.1.18334.1.1.1.2.1.40.1", "1.3.6.1.4.1.18334.1.1.1.2.1.40.3", _
                                              "1.3.6.1.4.1.18334.1.1.1.2.1.41.1", "1.3.6.1.4.1.18334.1.1.1.2.1.41.3", _
                                              "1.3.6.1.4.1.18334.1.2.1.2.1.39.1", "1.3.6.1.4.1.18334.1.2.1.2.1.39.3", _
                                              "1.3.6.1.4.1.18334.1.2.1.2.1.40.1", "1.3.6.1.4.1.18334.1.2.1.2.1.40.3", _
                                              "1.3.6.1.4.1.18334.1.2.1.2.1.41.1", "1.3.6.1.4.1.18334.1.2.1.2.1.41.3"}

    Protected Overrides Function GetDeviceInfoFormImpl() As Form

        'フォルダ整備

        CResource.CreateLogFile("")

        Dim loadControl As New CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)

        Dim newForm As Form
        ' FirstLoadDeviceSetting may return Nothing; the method then returns Nothing and leaves
        ' the management info and the validator untouched.
        newForm = loadControl.FirstLoadDeviceSetting()

        '内部変数を先に更新しておく。デバイス管理形に移行する時に、内部変数を使用するため。
        If Not newForm Is Nothing Then
            ' The cast requires the returned form to be an FDeviceView; any other form type throws
            ' InvalidCastException here. Validater.Init then reads market area, local-file flag
            ' and host address from the info just taken from the form.
            m_TargetDeviceManagementInfo = CType(newForm, FDeviceView).TargetDeviceManagementInfo

            With m_TargetDeviceManagementInfo
                Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Define.Validater.Init(DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If

        Return newForm

    End Function

    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection

        Return GetTargetDeviceCollection()

    End Function

    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean

        ' Delegates to CLocalFileConctol with the current management info and help folder; the
        ' result is returned through the function-name variable.
        SaveLocalFile = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)

    End Function

    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList

        ' The function always returns Nothing; its only effect is binding the combo box.
        SetMarketAreaDataSource = Nothing

        Dim WList As New ArrayList

        ' Each item pairs a fixed value key with display text looked up by resource key, so the
        ' selected value does not depend on the shown text.
        WList.Add(New CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))

        WList.Add(New CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        WList.Add(New CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))

        _targetCombobox.DataSource = WList
        ' These name properties on the list items that WinForms binding reads for SelectedValue
        ' and for the shown text.
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

    End Function

    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean

        Dim confirmer As New CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)
        Dim resultFlag As Boolean

        resultFlag = confirmer.Execute(password)

        If resultFlag Then

            ' Only a successful confirmation replaces the plugin's management info, using the
            ' confirmer's copy; on failure the previous info stays.
            m_TargetDeviceManagementInfo = confirmer.DeviceManagementInfo.Copy()

        End If

        Return resultFlag

    End Function

    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean

    End Function

    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean

    End Function

    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean

    End Function

    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As Global.DRADEVIO.bt.psa.v2.DataObject.CDevice

        ' The local file is read once and decrypted with the given key into a V322 device object.
        Dim targetDevice As DataObjectV322.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' Device and DeviceDataB02 block are converted by separate calls; the second assignment
        ' overwrites whatever block the first conversion left on the result.
        ConvertToV2DataFormat = DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DeviceToV20(targetDevice)

        ConvertToV2DataFormat.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DataDataToV20(targetDevice.DeviceDataB02)

    End Function

    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As Global.DRADEVIO.bt.psa.v2.DataObject.IDevice()

        Dim targetDevice As DataObjectV322.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' Each step converts the previous step's output: V322 to V40, then V32, V31 and V30, and
        ' both V20 and V23 come from the V30 object. As in ConvertToV2DataFormat, DeviceDataB02 is
        ' converted separately after each device.
        Dim targetDeviceV40 As DataObjectV40.CDevice = DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(targetDevice)
        targetDeviceV40.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(targetDevice.DeviceDataB02)

        ' The V32 object only feeds the V31 step and is not itself placed in the returned array.
        Dim targetDeviceV32 As Global.DRADEVIO.bt.psa.v3.DataObjectV32.CDevice = DataConvertV322.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(targetDeviceV40)
        targetDeviceV32.DeviceDataB02 = DataConvertV322.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(targetDeviceV40.DeviceDataB02)

        Dim targetDeviceV31 As Global.DRADEVIO.bt.psa.v3.DataObjectV31.CDevice = DataConvertV322.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(targetDeviceV32)
        targetDeviceV31.DeviceDataB02 = DataConvertV322.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(targetDeviceV32.DeviceDataB02)

        Dim targetDeviceV30 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = DataConvertV322.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(targetDeviceV31)
        targetDeviceV30.DeviceDataB02 = DataConvertV322.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(targetDeviceV31.DeviceDataB02)

        Dim targetDeviceV20 As Global.DRADEVIO.bt.psa.v2.DataObject.CDevice = DataConvertV322.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(targetDeviceV30)
        targetDeviceV20.DeviceDataB02 = DataConvertV322.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(targetDeviceV30.DeviceDataB02)

        Dim targetDeviceV23 As Global.DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = DataConvertV322.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(targetDeviceV30)
        targetDeviceV23.DeviceDataB02 = DataConvertV322.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(targetDeviceV30.DeviceDataB02)

        ' Upper bound 6 gives seven slots; indexes 0 to 5 hold V322, V40, V31, V30, V23 and V20 in
        ' that order, and index 6 stays Nothing.
        Dim alllist(6) As Global.DRADEVIO.bt.psa.v2.DataObject.IDevice
        alllist.SetValue(targetDevice, 0)
        alllist.SetValue(targetDeviceV40, 1)
        alllist.SetValue(targetDeviceV31, 2)
        alllist.SetValue(targetDeviceV30, 3)
        alllist.SetValue(targetDeviceV23, 4)
        alllist.SetValue(targetDeviceV20, 5)
        Return alllist
    End Function

    '変更日付を更新する
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo)

        ' Every area stamped below sets this flag, so any stamp sends the change notification.
        Dim WDoIntegrate As Boolean = False
        ' One timestamp taken up front, so every area stamped in this call gets the same
        ' LastAccessDate.
        Dim WNow As DateTime = Now

        'Devicce
        If Not (objDeviceManagementInfo.IsLocalFileManagement) Then
            ' The device area is stamped only when not under local-file management, whatever its
            ' load settings.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Device).LastAccessDate = WNow
            WDoIntegrate = True
        End If

        'システム設定
        Dim WSystem As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.System)
        ' The other areas need DoLoad plus either a Full load option or local-file management; for
        ' example, a local file with a partial System load is stamped, while the same partial load
        ' from the device is not.
        If WSystem.DoLoad Then
            If (WSystem.LoadOption = CEnumDefine.ELoadOption.Full) _
                OrElse (objDeviceManagementInfo.IsLocalFileManagement) Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.System).LastAccessDate = WNow
                WDoIntegrate = True
            End If
        End If

        'セキュリティ
        Dim WAuthentication As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication)
        If WAuthentication.DoLoad Then
            If (WAuthentication.LoadOption = CEnumDefine.ELoadOption.Full) _
                OrElse (objDeviceManagementInfo.IsLocalFileManagement) Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).LastAccessDate = WNow
                WDoIntegrate = True
            End If
        End If

        'アドレス
        Dim WAddress As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address)
        If WAddress.DoLoad Then
            If (WAddress.LoadOption = CEnumDefine.ELoadOption.Full) _
                OrElse (objDeviceManagementInfo.IsLocalFileManagement) Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).LastAccessDate = WNow
                WDoIntegrate = True
            End If
        End If

        If WDoIntegrate Then
            '最終アクセス日とローカルリモート選択のコントロールを更新
            NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy())
        End If


    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask

    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(LogFileName As String) As IExecutableTask

        Dim tmpTask As New SdkLibV322.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' The task gets the result of Copy() cast back to CDeviceManagementInfo, not the plugin's
        ' own object.
        tmpTask.DeviceManagementInfo = CType(TargetDeviceManagementInfo.Copy(), CDeviceManagementInfo)
        Return tmpTask

    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(LogFileName As String) As IExecutableTask

    End Function

    Public Overrides Function GetBulkCopyWriteTask(_device As Global.DRADEVIO.bt.psa.v2.DataObject.CDevice, LogFileName As String) As IExecutableTask

    End Function

    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection

        ' Builds 24 keys with version "3.22", four per OID group and each ending in .1 after the
        ' variant number. Passed to IsNotPrinterDevice, variants .1 and .3 give True and .2 and .4
        ' give False, since only the former prefixes are in mySysOidTblNonePrinter.
        Dim newCollection As New CDeviceKeyCollection()
        Dim wDeviceKey As CDeviceKey

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.1.1", "3.22", "DRADEVIO bizhub 501")
        ' A Copy of the key is added rather than the object the variable holds.
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.2.1", "3.22", "DRADEVIO bizhub 501")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.3.1", "3.22", "DRADEVIO bizhub 501")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.4.1", "3.22", "DRADEVIO bizhub 501")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.1.1", "3.22", "DRADEVIO bizhub 421")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.2.1", "3.22", "DRADEVIO bizhub 421")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.3.1", "3.22", "DRADEVIO bizhub 421")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.4.1", "3.22", "DRADEVIO bizhub 421")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.1.1", "3.22", "DRADEVIO bizhub 361")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.2.1", "3.22", "DRADEVIO bizhub 361")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.3.1", "3.22", "DRADEVIO bizhub 361")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.4.1", "3.22", "DRADEVIO bizhub 361")
        newCollection.Add(wDeviceKey.Copy)


        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.1.1", "3.22", "Generic 50BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.2.1", "3.22", "Generic 50BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.3.1", "3.22", "Generic 50BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.4.1", "3.22", "Generic 50BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.1.1", "3.22", "Generic 42BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.2.1", "3.22", "Generic 42BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.3.1", "3.22", "Generic 42BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.4.1", "3.22", "Generic 42BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.1.1", "3.22", "Generic 36BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.2.1", "3.22", "Generic 36BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.3.1", "3.22", "Generic 36BW-2")
        newCollection.Add(wDeviceKey.Copy)

        wDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.4.1", "3.22", "Generic 36BW-2")
        newCollection.Add(wDeviceKey.Copy)


        Return newCollection
    End Function

    ' 機能 : バイナリサーチを行う 
    ' 引数 : ARG1 - 検索キー
    ' 返り値 : Integer - 見つかった場所を示すインデックス
    '          ただし, 見つからない場合は -1 を返す
    ' 備考 : なし 
    Private Function Sys_BSearch(ByVal key As String) As Integer
        Dim left As Integer = 0
        Dim right As Integer
        Dim mid As Integer
        Dim ret As Integer = 0

        ' A key that is Nothing or empty returns -1 before any comparison.
        If (key Is Nothing OrElse key = "") Then
            Return (-1)
        End If

        ' 最終行を right にセット
        right = mySysOidTblNonePrinter.Length() - 1

        While (left <= right)
            ' CInt rounds halves to even, so mid can be the upper middle. Searching
            ' "...1.1.1.2.1.40.1": left 0, right 11 gives 5.5, so mid is 6; entry 6 has "...1.2"
            ' there, Compare is negative and right becomes 5; then 2.5 rounds to 2, which matches
            ' and returns 2.
            mid = CInt((right + left) / 2)
            ' String.Compare here is culture-sensitive; the table order must agree with this
            ' comparison for the halving to find entries.
            ret = String.Compare(key, mySysOidTblNonePrinter(mid))
            If (ret = 0) Then
                Return (mid)
            ElseIf (ret > 0) Then
                ' カレントより大きいので前方領域を除外
                left = mid + 1
            Else
                ' カレントより小さいので後方領域を除外
                right = mid - 1
            End If
        End While

        ' 見つからなかった場合は -1
        Return (-1)
    End Function
    Public Function IsNotPrinterDevice(ByVal sSysOid As String) As Boolean

        Dim WSysOidParts As String() = {}
        Dim Wret As Integer
        Dim WSysOidIdentify As String = ""

        WSysOidParts = Split(sSysOid, ".")

        ' 検索ＯＩＤが３分節未満ならエラーと判断し呼び出し元に返す
        If (WSysOidParts.Length() < 3) Then
            ' Input with fewer than three dot-separated parts returns True without searching.
            Return (True)
        End If

        ' The loop stops before the last part, so the identifier is the OID minus its final
        ' component: "...39.1.1" becomes "...39.1".
        For i As Integer = 0 To (WSysOidParts.Length() - 2)
            If (WSysOidIdentify = "") Then
                WSysOidIdentify = WSysOidIdentify & WSysOidParts(i)
            Else
                WSysOidIdentify = WSysOidIdentify & "." & WSysOidParts(i)
            End If
        Next

        ' 二部分探索
        Wret = Sys_BSearch(WSysOidIdentify)

        ' A prefix absent from the table gives False; a found prefix gives True.
        If (Wret = -1) Then
            Return (False)
        End If

        Return (True)
    End Function

End Class
