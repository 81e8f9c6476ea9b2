' Builds a file-import request for abbr entries and runs the load through the V40 import library,
' converting address data between several data-object versions along the way. MakeRequest returns
' a v2 request with send modes, row limit and dialog settings filled in. ExecuteLoad takes such a
' request together with a v2 result and fills V40 request and result objects from them. When that
' result's status is NONE, it rebuilds the device's stored abbr entries as key/value tables and
' calls the library. It then turns the final status into a message in outStrError and, on OK,
' converts the returned tables into V32 abbr objects and finally a V30B collection. Both methods
' are Shared and keep no state between calls.
Imports FileImportLib = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports FileImportLibV40 = DRADEVIO.bt.psa.v3.Library.FileImportLibV40
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV30B = DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace Wizard.abbr
    ''' <summary>
    ''' [CFileImportControl]
    ''' CSV読込クラス
    ''' </summary>
    Public Class CFileImportControl
        Private myParentForm As Form

#Region "スタティックメソッド"

        ''' <summary>
        ''' [MakeRequest]
        ''' CSV読込リクエスト生成
        ''' </summary>
        ''' <returns>CSV読込リクエスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MakeRequest(ByVal parentForm As Form, ByVal helpNamespace As String) As FileImportLib.Data.CRequest

            ' Each call creates a new v2 request and returns it; nothing is cached. The parentForm
            ' and helpNamespace arguments go only into CommonSetting. Every other value below is
            ' fixed, so two calls with the same arguments give requests with the same settings.
            Dim _Request As FileImportLib.Data.CRequest = New FileImportLib.Data.CRequest
            Dim strError As String = ""

            Dim _FileImportController As New FileImportLibV40.CFileImportController
            Dim _Request30 As New FileImportLibV40.Data.CRequest
            Dim _Result30 As New FileImportLibV40.Data.CResult


            Dim _CDevice As New DataObjectV30.CDevice

            ' VersionKey is taken from the Key of a newly created V30 CDevice. ExecuteLoad tests
            ' this key for Nothing or "" before it calls the library. A request built here
            ' therefore reaches the library only when that Key is non-empty.
            _Request.VersionKey = _CDevice.Key
            ' Marks the request as an abbr import, so the library is told which kind of item the
            ' file holds.
            _Request.ImportItem = FileImportLib.Constant.Fixed.EImportItem.Abbr

            ' Email, Fax, Ftp, IFax and Smb are switched on in the v2 request. SipFax,
            ' IPAddressFax and WebDav are not part of this object. ExecuteLoad sets them on its
            ' own V40 request after SetV3DataObject has run, so for those three the values the
            ' library sees come from ExecuteLoad.
            _Request.AbbrRequestItems.SendModeOptions.Email = True
            _Request.AbbrRequestItems.SendModeOptions.Fax = True
            _Request.AbbrRequestItems.SendModeOptions.Ftp = True
            _Request.AbbrRequestItems.SendModeOptions.IFax = True
            _Request.AbbrRequestItems.SendModeOptions.Smb = True
            _Request30.AbbrRequestItems.SendModeOptions.SipFax = True
            _Request30.AbbrRequestItems.SendModeOptions.IPAddressFax = True
            _Request30.AbbrRequestItems.SendModeOptions.WebDav = False

            ' Both AutoChange flags stay off for every request built here. A caller that wants
            ' them on must change the returned object.
            _Request.AbbrRequestItems.AutoChange = False
            _Request.AbbrRequestItems.AutoChange2 = False

            ' Turns the row limit on with a ceiling of 2000 rows. The limit travels inside the
            ' request, and the library decides what happens to a file that goes past it.
            _Request.ImportLimitSetting.Limit = FileImportLib.Constant.Fixed.ELimit.LIMIT_YES
            _Request.ImportLimitSetting.LimitMaxRowCount = 2000

            ' IsJapan is always True in requests built here, whatever the parentForm or help path.
            _Request.CommonSetting.IsJapan = True

            ' The parent form becomes the owner of the library's dialogs. The message box title is
            ' Application.ProductName, the product name from the running assembly. The help path
            ' is the helpNamespace argument, passed through unchanged, so an empty or Nothing
            ' argument goes through as it is.
            _Request.CommonSetting.ParentForm = parentForm
            _Request.CommonSetting.MessageBoxTitle = Application.ProductName
            _Request.CommonSetting.HelpPath = helpNamespace

            ' The request is returned unchanged after the settings above. Passing it to
            ' ExecuteLoad with a result object is the step that actually performs a load.
            Return _Request

        End Function

        ''' <summary>
        ''' [ExecuteLoad]
        ''' CSVファイル読込処理実行（機器IDから）
        ''' </summary>
        ''' <param name="_Request">リクエストクラス</param>
        ''' <param name="_Result">リザルトクラス</param>
        ''' <remarks></remarks>
        Public Shared Function ExecuteLoad(ByVal _Request As FileImportLib.Data.CRequest, ByVal _Result As FileImportLib.Data.CResult, ByRef outStrError As String) As DataObjectV30B.Device.Address.CAbbrCollection
            ' ExecuteLoad always returns a V30B abbr collection and reports problems through
            ' outStrError rather than by throwing. A converted collection comes back only when the
            ' final status is OK and at least one row was built. In every other case the caller
            ' gets the collection created at the start of the method. Both _Request and _Result
            ' are dereferenced unconditionally, by SetV3DataObject and later by ContainsDevice, so
            ' neither can be Nothing.
            Dim iCount As Integer
            Dim _lib As FileImportLibV40.CFileImportController
            Dim _v30Device As DataObjectV30.CDevice
            Dim _v32Device As DataObjectV32.CDevice
            Dim _v23Device As DataObjectV23.CDevice
            ' These V40 objects are what the library works with. Both are filled from the caller's
            ' v2 objects by SetV3DataObject before anything reads them.
            Dim _Request30 As New FileImportLibV40.Data.CRequest
            Dim _Result30 As New FileImportLibV40.Data.CResult
            Dim _DevCollection30B As DataObjectV30B.Device.Address.CAbbrCollection
            _lib = New FileImportLibV40.CFileImportController
            _v23Device = New DataObjectV23.CDevice
            _v30Device = New DataObjectV30.CDevice
            _v32Device = New DataObjectV32.CDevice
            ' This is the default return value. It is replaced only in the OK branch when the row
            ' count is above zero, so Cancel, error statuses and an OK with no rows all return
            ' this object.
            _DevCollection30B = New DataObjectV30B.Device.Address.CAbbrCollection
            ' The request must be filled before the send-mode overrides below, and the result must
            ' be filled before the Select reads _Result30.Status. Reordering these lines would let
            ' the overrides be replaced, or make the Select branch on an unfilled status.
            _Request30.SetV3DataObject(_Request)
            _Result30.SetV3DataObject(_Result)
            ' These three flags are set after SetV3DataObject, so SipFax, IPAddressFax and WebDav
            ' are on in what the library receives. Whatever the caller's request carried for them
            ' no longer matters.
            _Request30.AbbrRequestItems.SendModeOptions.SipFax = True
            _Request30.AbbrRequestItems.SendModeOptions.IPAddressFax = True
            _Request30.AbbrRequestItems.SendModeOptions.WebDav = True
            ' Only a NONE status (no import run yet) from the caller's result causes the address book to be rebuilt
            ' and the V40 library to run again. Every other status goes straight to the message
            ' mapping below with _Result30 as it was filled by SetV3DataObject.
            Select Case _Result30.Status
                Case FileImportLibV40.Constant.Fixed.EStatus.NONE
                    ' The device lookup runs in a fixed order: V32 key, V30 key, V23 key, then the
                    ' key of _Result.DataObject. The ElseIf chain means only the first key found
                    ' is used. A result holding both a V32 and a V30 device therefore feeds only
                    ' the V32 entries to the library.
                    If _Result.ContainsDevice(_v32Device.Key) Then
                        ' The device stored in the result is cast to the V32 type. Its
                        ' DeviceDataB02 is passed through Copy and stored in the local _v32Device,
                        ' and the loop then walks that local data rather than the object held by
                        ' _Result.
                        _v32Device.DeviceDataB02 = (CType(_Result.GetDevice(_v32Device.Key), DataObjectV32.CDevice)).DeviceDataB02.Copy
                        For Each v32abbr As DataObjectV32.Device.Address.CAbbr In _v32Device.DeviceDataB02.Address.AbbrCollection
                            ' Each abbr gets its own Hashtable. Hashtable.Add throws on a
                            ' duplicate key, and each EAbbrKey is added exactly once per table
                            ' here, so adding another line for an existing key would break every
                            ' row.
                            Dim table As Hashtable = New Hashtable
                            ' The mode text is upper-cased before comparing, so "Email", "EMAIL"
                            ' and "email" all match. Any text not listed, including an empty one,
                            ' is stored as ESendMode.None. The rebuild loop below then gives
                            ' that row no mode-specific fields.
                            If v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "EMAIL" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Email)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Fax)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ifax)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SMB" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Smb)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FTP" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ftp)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPADDRESSFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SIPFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.SipFax)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "BOX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Box)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "WEBDAV" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.WebDav)
                            ElseIf v32abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPFAXT38" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IpFaxT38)
                            Else
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.None)
                            End If

                            ' All mode fields are copied whatever the send mode is. An Email entry
                            ' still carries its Fax, Smb, Ftp and other values, and the library
                            ' receives them all.
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, v32abbr.AbbrNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, v32abbr.Name)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, v32abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, v32abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, v32abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, v32abbr.SendConfiguration.AddressInfo.SmbMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, v32abbr.SendConfiguration.AddressInfo.SmbMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, v32abbr.SendConfiguration.AddressInfo.SmbMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, v32abbr.SendConfiguration.AddressInfo.SmbMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, v32abbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, v32abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo, v32abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, v32abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            ' Only the V32 branch adds the four WebDav keys. Tables built by the
                            ' V30, V23 and fallback branches have no WebDav entries at all.
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavAddress, v32abbr.SendConfiguration.AddressInfo.WebDavMode.Address)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavFolder, v32abbr.SendConfiguration.AddressInfo.WebDavMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavUser, v32abbr.SendConfiguration.AddressInfo.WebDavMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPassword, v32abbr.SendConfiguration.AddressInfo.WebDavMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, v32abbr.EditFlag)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, v32abbr.SearchKey)
                            ' AbbrInfoObject stores the abbr object itself rather than a field of
                            ' it. Each table therefore refers back to the entry it was built from.
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, v32abbr)

                            ' Tables are appended in the order of the device's AbbrCollection, so
                            ' the request keeps the device's entry order.
                            _Request30.ImportData.DeviceData.AbbrCollection.Add(table)
                        Next
                    ElseIf _Result.ContainsDevice(_v30Device.Key) Then
                        ' This is the V30 device branch. The mapping matches the V32 one except
                        ' that no WebDav keys are written.
                        _v30Device.DeviceDataB02 = (CType(_Result.GetDevice(_v30Device.Key), DataObjectV30.CDevice)).DeviceDataB02.Copy

                        ' Each V30 abbr becomes one table. The SendMode text is compared after
                        ' ToUpper, and anything unmatched falls back to ESendMode.None, exactly as
                        ' in the V32 branch.
                        For Each v30abbr As DataObjectV30.Device.Address.CAbbr In _v30Device.DeviceDataB02.Address.AbbrCollection
                            Dim table As Hashtable = New Hashtable
                            If v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "EMAIL" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Email)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Fax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ifax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SMB" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Smb)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FTP" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ftp)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPADDRESSFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SIPFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.SipFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "BOX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Box)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "WEBDAV" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.WebDav)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPFAXT38" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IpFaxT38)
                            Else
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.None)
                            End If

                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, v30abbr.AbbrNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, v30abbr.Name)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, v30abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, v30abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, v30abbr.SendConfiguration.AddressInfo.SmbMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, v30abbr.SendConfiguration.AddressInfo.SmbMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, v30abbr.SendConfiguration.AddressInfo.SmbMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, v30abbr.SendConfiguration.AddressInfo.SmbMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, v30abbr.EditFlag)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, v30abbr.SearchKey)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, v30abbr)

                            _Request30.ImportData.DeviceData.AbbrCollection.Add(table)
                        Next
                    ElseIf _Result.ContainsDevice(_v23Device.Key) Then
                        ' A V23 device has no V30 data of its own. Its DeviceDataB02 is passed
                        ' through Copy, then turned into V30 form by DataDataToV30 and stored on
                        ' _v30Device, so the loop below can reuse the V30 field mapping.
                        _v23Device.DeviceDataB02 = (CType(_Result.GetDevice(_v23Device.Key), DataObjectV23.CDevice)).DeviceDataB02.Copy
                        _v30Device.DeviceDataB02 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(_v23Device.DeviceDataB02)

                        ' The loop walks the converted V30 entries, so what reaches the library is
                        ' whatever DataDataToV30 produced from the V23 data.
                        For Each v30abbr As DataObjectV30.Device.Address.CAbbr In _v30Device.DeviceDataB02.Address.AbbrCollection
                            Dim table As Hashtable = New Hashtable
                            If v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "EMAIL" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Email)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Fax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ifax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SMB" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Smb)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FTP" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ftp)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPADDRESSFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SIPFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.SipFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "BOX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Box)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "WEBDAV" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.WebDav)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPFAXT38" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IpFaxT38)
                            Else
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.None)
                            End If

                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, v30abbr.AbbrNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, v30abbr.Name)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, v30abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, v30abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, v30abbr.SendConfiguration.AddressInfo.SmbMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, v30abbr.SendConfiguration.AddressInfo.SmbMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, v30abbr.SendConfiguration.AddressInfo.SmbMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, v30abbr.SendConfiguration.AddressInfo.SmbMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, v30abbr.EditFlag)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, v30abbr.SearchKey)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, v30abbr)

                            _Request30.ImportData.DeviceData.AbbrCollection.Add(table)
                        Next
                    ElseIf _Result.ContainsDevice(_Result.DataObject.Key) Then
                        ' This is the last fallback, used when none of the three versioned keys is
                        ' present. The device under _Result.DataObject.Key is cast to the v2
                        ' DataObject.CDevice, converted with V20toV30 and passed through Copy. If
                        ' a device of another type sits under that key, the CType raises
                        ' InvalidCastException.
                        _v30Device.DeviceDataB02 = DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(CType(_Result.GetDevice(_Result.DataObject.Key), Global.DRADEVIO.bt.psa.v2.DataObject.CDevice).DeviceDataB02).Copy
                        ' The same V30 field mapping is applied to the entries converted from the
                        ' v2 device.
                        For Each v30abbr As DataObjectV30.Device.Address.CAbbr In _v30Device.DeviceDataB02.Address.AbbrCollection
                            Dim table As Hashtable = New Hashtable

                            If v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "EMAIL" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Email)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Fax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ifax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SMB" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Smb)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "FTP" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Ftp)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPADDRESSFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IPAddressFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "SIPFAX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.SipFax)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "BOX" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.Box)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "WEBDAV" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.WebDav)
                            ElseIf v30abbr.SendConfiguration.AddressInfo.SendMode.ToUpper = "IPFAXT38" Then
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.IpFaxT38)
                            Else
                                table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode, FileImportLibV40.Constant.Fixed.ESendMode.None)
                            End If

                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrNo, v30abbr.AbbrNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName, v30abbr.Name)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo, v30abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo, v30abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost, v30abbr.SendConfiguration.AddressInfo.SmbMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder, v30abbr.SendConfiguration.AddressInfo.SmbMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser, v30abbr.SendConfiguration.AddressInfo.SmbMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword, v30abbr.SendConfiguration.AddressInfo.SmbMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Address)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword, v30abbr.SendConfiguration.AddressInfo.FtpServerMode.Password)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo, v30abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber, v30abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.EditFlag, v30abbr.EditFlag)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey, v30abbr.SearchKey)
                            table.Add(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrInfoObject, v30abbr)

                            _Request30.ImportData.DeviceData.AbbrCollection.Add(table)
                        Next
                    End If

                    ' The V40 library is not called when the request has no version key. The
                    ' status becomes ERROR_FILE_FORMAT, which the second Select turns into the
                    ' file format message. If none of the device checks above matched, the library
                    ' still runs with an empty AbbrCollection.
                    If _Request.VersionKey Is Nothing OrElse "".Equals(_Request.VersionKey) Then
                        _Result30.Status = FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Else
                        ' Execute returns a new result object, which replaces _Result30. The
                        ' status examined in the second Select is therefore the library's status,
                        ' not the one SetV3DataObject set.
                        _Result30 = _lib.Execute(_Request30)
                    End If
                ' On OK the library is not run again. The second Select works on _Result30 as
                ' filled by SetV3DataObject.
                Case FileImportLibV40.Constant.Fixed.EStatus.OK
                    ' DeviceData from the caller's result is converted from V20 to V30 form and
                    ' kept in _v30Device. The table-to-abbr step in the second Select still reads
                    ' its rows from _Result30.DeviceData.
                    _v30Device.DeviceData = DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(_Result.DataObject.DeviceData).Copy
            End Select

            ' This Select maps the final status to the output. There is no Case Else, so any
            ' status not listed leaves outStrError exactly as the caller passed it in.
            Select Case _Result30.Status
                Case FileImportLibV40.Constant.Fixed.EStatus.OK
                    ' These flags are set from the SendMode codes found in the returned tables:
                    ' 13, 14, 1 and 15 each raise one flag. The conversion loop below does not
                    ' read them.
                    Dim fValueV30 As Boolean = False
                    Dim fValueV22 As Boolean = False
                    Dim fValueV20 As Boolean = False
                    Dim fValueV15 As Boolean = False

                    ' _ModelType is never assigned in this method, so it holds the enum's zero
                    ' value. Its ToString gives the name of the member with value 0, or "0" if
                    ' there is none, and that text is what IPAddressFax and SipFax rows get as
                    ' their model.
                    Dim _ModelType As DataObjectV30.Device.Common.CEnumDefine.TargetModelType
                    ' These four options are never changed in this method. Every imported Ftp row
                    ' therefore gets IsPassive and IsProxy False, and every WebDav row gets IsSsl
                    ' and IsProxy False, whatever the device had before.
                    Dim pasv As Boolean = False
                    Dim _Proxy As Boolean = False

                    Dim _WebDAVIsSsl As Boolean = False

                    Dim _WebDAVisProxy As Boolean = False

                    For Each v30table As Hashtable In _Result30.DeviceData.AbbrCollection
                        ' CInt of a missing SendMode entry is 0, because Item returns Nothing for
                        ' an absent key. Such a table counts as code 0 here and is built as Email
                        ' in the next loop.
                        Select Case CInt(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode))
                            Case 13
                                fValueV15 = True
                            Case 14
                                fValueV20 = True
                            Case 1
                                fValueV22 = True
                            Case 15
                                '3.0はWebDav送信モード
                                fValueV30 = True
                        End Select
                    Next

                    ' Each returned table becomes one new V32 abbr. Rows are never merged or
                    ' filtered by number, so duplicate AbbrNo values in the file become separate
                    ' entries.
                    For Each v30table As Hashtable In _Result30.DeviceData.AbbrCollection
                        ' AbbrNo and EditFlag from the table are not copied onto the new abbr. The
                        ' new entry starts from whatever SetDefault sets.
                        Dim v32abbr As New DataObjectV32.Device.Address.CAbbr
                        ' SetDefault runs before any field is assigned. Fields that a mode branch
                        ' does not touch therefore keep their default values, including SendMode
                        ' for codes outside the branches below.
                        v32abbr.SetDefault(True)
                        v32abbr.Name = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.AbbrName), String)
                        ' The integer code picks the mode. In this chain 0 becomes Email, 3 Fax, 5
                        ' Ifax, 2 Smb, 1 Ftp, 14 IPAddressFax, 13 SipFax and 15 WebDav. For
                        ' example, a table with SendMode 3 and FaxPhoneNumber "0123" becomes a
                        ' "Fax" entry with that number. A table with code 7 gets only its name and
                        ' search key.
                        If CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 0 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "Email"
                            v32abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.EmailToInfo), String)
                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 3 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "Fax"
                            v32abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FaxPhoneNumber), String)
                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 5 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "Ifax"
                            v32abbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.IFaxToInfo), String)
                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 2 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "Smb"
                            v32abbr.SendConfiguration.AddressInfo.SmbMode.Host = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbHost), String)
                            v32abbr.SendConfiguration.AddressInfo.SmbMode.Folder = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbFolder), String)
                            v32abbr.SendConfiguration.AddressInfo.SmbMode.User = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbUser), String)
                            v32abbr.SendConfiguration.AddressInfo.SmbMode.Password = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SmbPassword), String)
                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 1 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "Ftp"
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Address = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpAddress), String)
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Folder = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpFolder), String)
                            ' The port key may be absent, for instance in tables this method built
                            ' itself, which carry no FtpPortNo. In that case CType gives Nothing,
                            ' and VB treats Nothing as equal to "", so the default port from
                            ' SetDefault is kept. A value such as "2121" replaces it.
                            Dim strPort30 As String = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPortNo), String)
                            If strPort30 <> "" Then
                                v32abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPortNo), String)
                            End If
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.User = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpUser), String)
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.Password = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.FtpPassword), String)
                            ' pasv and _Proxy are always False here, so imported Ftp entries lose
                            ' any passive or proxy setting the device had.
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = pasv
                            v32abbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = _Proxy

                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 14 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "IPAddressFax"
                            v32abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxHost), String)
                            ' The same rule applies as for the Ftp port: an empty or missing
                            ' IPAddressFaxPortNo keeps the default, and only non-empty text
                            ' overwrites it.
                            Dim strPort30 As String = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.IPAddressFaxPortNo), String)
                            If strPort30 <> "" Then
                                v32abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = strPort30
                            End If

                            ' The model text comes from the unassigned _ModelType described above,
                            ' so every IPAddressFax row gets the same model string.
                            v32abbr.FaxConfiguration.NetworkFaxMode.Model = _ModelType.ToString()

                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 13 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "SipFax"
                            v32abbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SipFaxPhoneNumber), String)

                            ' SipFax rows get the same model string as IPAddressFax rows.
                            v32abbr.FaxConfiguration.NetworkFaxMode.Model = _ModelType.ToString()
                            'WebDav
                        ElseIf CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SendMode), Integer) = 15 Then
                            v32abbr.SendConfiguration.AddressInfo.SendMode = "WebDav"
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.Address = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavAddress), String)
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.Folder = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavFolder), String)

                            ' The WebDav port follows the same rule: an empty or missing
                            ' WebDavPortNo leaves the default from SetDefault in place.
                            Dim strPort30 As String = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPortNo), String)
                            If strPort30 <> "" Then
                                v32abbr.SendConfiguration.AddressInfo.WebDavMode.PortNo = strPort30
                            End If

                            ' User and password are copied as plain strings. CType of a missing
                            ' key gives Nothing, which is then stored.
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.User = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavUser), String)
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.Password = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.WebDavPassword), String)
                            ' IsSsl and IsProxy come from locals that are always False, so
                            ' imported WebDav entries never have either option on.
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.IsSsl = _WebDAVIsSsl
                            v32abbr.SendConfiguration.AddressInfo.WebDavMode.IsProxy = _WebDAVisProxy

                        End If
                        ' SearchKey is set for every row, whichever mode branch ran. A missing
                        ' SerchKey entry stores Nothing.
                        v32abbr.SearchKey = CType(v30table.Item(FileImportLibV40.Constant.Fixed.EAbbrKey.SerchKey), String)

                        ' Entries are appended to the local _v32Device in table order, and that
                        ' collection is what gets counted and converted next.
                        _v32Device.DeviceData.Address.AbbrCollection.Add(v32abbr)
                    Next 'For Each v30table As Hashtable In _Result30.DeviceData.AbbrCollection
                    ' The count covers everything in the local V32 collection. Only a count above
                    ' zero leads to conversion, so OK with no rows is reported as a failed load.
                    iCount = _v32Device.DeviceData.Address.AbbrCollection.Count()
                    If iCount > 0 Then
                        ' v32ToV30B turns the V32 entries into the V30B form this method returns.
                        ' Clearing outStrError here is what tells the caller the load succeeded.
                        _DevCollection30B = DataConvert.CAbbrConvert.v32ToV30B(_v32Device.DeviceData.Address.AbbrCollection)
                        outStrError = ""
                    Else
                        ' With zero rows the returned collection is the unconverted one from the
                        ' start, and the caller receives the failed-load message.
                        outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
                    End If
                ' On Cancel the return value is the starting collection. Unlike the other
                ' branches, outStrError receives the key text itself rather than a resource
                ' lookup.
                Case FileImportLibV40.Constant.Fixed.EStatus.Cancel
                    outStrError = "Message_CancelDataLoad"
                ' NONE at this point means the library ran and still reported NONE. The starting
                ' status was NONE and a version key was present.
                Case FileImportLibV40.Constant.Fixed.EStatus.NONE
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
                ' An empty or missing target file is reported with the file-empty resource text.
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileEmpty")
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileDataNothing")
                ' ERROR_FILE_FORMAT also covers a request with no version key, because the first
                ' Select sets this status without calling the library.
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileFormat")
                ' File selection, file-in-use and password mismatch statuses each map to their own
                ' resource message, and no rows are built.
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileSelect")
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUsing")
                Case FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUnmatchPassword")
            End Select
            ' The method returns either the converted V30B collection or the starting one. Callers
            ' must use outStrError, not the collection, to tell success from failure.
            Return _DevCollection30B
        End Function

#End Region

    End Class
End Namespace
