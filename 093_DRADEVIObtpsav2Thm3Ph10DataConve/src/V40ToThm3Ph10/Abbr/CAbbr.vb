' Converts address-book entries from the v40 data objects into Thames3 ABU records, either as a
' fresh collection or by overwriting free slots of an existing one. CreateCollection builds one
' new record per source entry flagged Registered, Appended or Modified. MoveCollection_TAB and
' MoveCollection_BIN first gather the target slots, from a start index onward, whose EditMode is 0
' or 4, and then fill them in order from those same filtered source entries. All three routes pass
' each source and target pair to ConvertItem, which stamps the record's entry and edit state and
' writes the settings for the entry's send mode. The move methods return how many slots they
' filled; source entries beyond that count are not written anywhere.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter
Imports v40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V40ToThm3Ph10.Abbr
    ''' <summary>
    ''' Holds only shared methods and an enum, with no fields, so no state carries over between
    ''' calls and each call works solely on the arguments passed in.
    ''' </summary>
    Public Class CAbbr

        Enum SelectFaxType
            IsG3
            IsSipFax
            NotSelect
        End Enum


#Region "Create Collection"
        ''' <summary>
        ''' Create Collection 
        ''' </summary>
        ''' <param name="objUnityAbbrCollection">UnityAbbr Collection</param>
        ''' <param name="objTigrisDeviceInfo">TigrisDeviceInfo</param>
        ''' <param name="eumSelectFaxType">SelectFaxType</param>
        Public Shared Function CreateCollection(ByVal objUnityAbbrCollection As v40.Device.Address.CAbbrCollection _
                                                , ByVal objTigrisDeviceInfo As v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter.CABUDeviceInformation _
                                                , ByVal eumSelectFaxType As SelectFaxType) As CABUDataCollection
            Dim objAbbrCollection As New CABUDataCollection
            For Each objUnityAbbr As v40.Device.Address.CAbbr In objUnityAbbrCollection
                ' A new record is built from the device information for every source entry,
                ' including those the flag check below skips; only converted ones are added.
                Dim objAbbrInfo As New CABUDataInfo(objTigrisDeviceInfo)
                ' Entries with any other edit flag are left out, so an empty source, or one with
                ' no matching flags, yields an empty collection.
                Select Case objUnityAbbr.EditFlag
                    Case v40.Device.Common.CEnumDefine.EEditFlag.Registered, v40.Device.Common.CEnumDefine.EEditFlag.Appended, v40.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' blnFromDeviceImport is passed as False here, so an entry whose send mode
                        ' is None gets no comm mode or scanner settings.
                        objAbbrCollection.Add(ConvertItem(objUnityAbbr, objAbbrInfo, objTigrisDeviceInfo, False, eumSelectFaxType))
                End Select
            Next
            Return objAbbrCollection
        End Function
#End Region

#Region "Move Collection TAB to TIGRIS(CARD)"
        ''' <summary>
        ''' Move Collection TAB to TIGRIS(CARD) 
        ''' </summary>
        Public Shared Function MoveCollection_TAB(ByVal objUnityAbbrCollection As v40.Device.Address.CAbbrCollection _
                                                  , ByVal objTigrisAbbrCollection As CABUDataCollection _
                                                  , ByVal objTigrisDeviceInfo As v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter.CABUDeviceInformation _
                                                  , ByVal intStartIndex As Integer, ByVal blnFromDeviceImport As Boolean _
                                                  , ByVal eumSelectFaxType As SelectFaxType) As Integer
            ' intTigrisIndex counts the slots found and is also the next free position in
            ' intTigrisIndexArr, which maps slot order to collection index; intIndex counts the
            ' slots filled.
            Dim intTigrisIndex As Integer = 0
            Dim intTigrisIndexArr() As Integer
            Dim intIndex As Integer = 0
            With objTigrisAbbrCollection
                ' A start index at or past the end finds no slots, and the method returns 0
                ' without changing anything.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditMode
                            Case 0, 4
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per slot found and keeps earlier entries, so it
                        ' always holds exactly intTigrisIndex elements.
                        ReDim Preserve intTigrisIndexArr(intTigrisIndex)
                        intTigrisIndexArr(intTigrisIndex) = i
                        intTigrisIndex += 1
                    Next
                    'data exists with edit status
                    If intTigrisIndex > 0 Then
                        ' The n-th convertible source entry goes into the n-th collected slot.
                        ' The move stops once the collected slots are used up.
                        For Each objUnityAbbr As v40.Device.Address.CAbbr In objUnityAbbrCollection
                            Select Case objUnityAbbr.EditFlag
                                Case v40.Device.Common.CEnumDefine.EEditFlag.Registered, v40.Device.Common.CEnumDefine.EEditFlag.Appended, v40.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intIndex >= intTigrisIndex Then Exit For
                                    ' The return value is discarded, so the conversion takes
                                    ' effect only through the changes ConvertItem makes to the
                                    ' item it is handed; send-info sections for other modes are
                                    ' not cleared and keep whatever the slot held.
                                    ConvertItem(objUnityAbbr, .Item(intTigrisIndexArr(intIndex)), objTigrisDeviceInfo, blnFromDeviceImport, eumSelectFaxType)
                                    intIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: the free slots are at indices 3 and 7 (EditMode 0 and 4), and there are
            ' three convertible source entries; the first two fill slots 3 and 7, the third is
            ' dropped, and 2 is returned.
            Return intIndex
        End Function
#End Region

#Region "Move Collection BIN to TIGRIS(CARD)"
        ''' <summary>
        ''' Uses the same slot search and pairing as MoveCollection_TAB, but converts the object
        ''' returned by the slot's Copy and then stores a Copy of the result back at the same index,
        ''' instead of converting the stored item directly.
        ''' </summary>
        Public Shared Function MoveCollection_BIN(ByVal objUnityAbbrCollection As v40.Device.Address.CAbbrCollection _
                                              , ByVal objTigrisAbbrCollection As CABUDataCollection _
                                              , ByVal objTigrisDeviceInfo As v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter.CABUDeviceInformation _
                                              , ByVal intStartIndex As Integer, ByVal blnFromDeviceImport As Boolean _
                                              , ByVal eumSelectFaxType As SelectFaxType) As Integer
            Dim intTigrisIndex As Integer = 0
            Dim intTigrisIndexArr() As Integer
            Dim intIndex As Integer = 0
            Dim objAbbrInfo As CABUDataInfo
            With objTigrisAbbrCollection
                ' When the start index is at or past the end, no slots are gathered and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditMode
                            Case 0, 4
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intTigrisIndexArr(intTigrisIndex)
                        intTigrisIndexArr(intTigrisIndex) = i
                        intTigrisIndex += 1
                    Next
                    'data exists with edit status

                    If intTigrisIndex > 0 Then
                        For Each objUnityAbbr As v40.Device.Address.CAbbr In objUnityAbbrCollection
                            Select Case objUnityAbbr.EditFlag
                                Case v40.Device.Common.CEnumDefine.EEditFlag.Registered, v40.Device.Common.CEnumDefine.EEditFlag.Appended, v40.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intIndex >= intTigrisIndex Then Exit For
                                    ' The conversion works on the object that Copy returns, and
                                    ' the collection is only updated by the assignment two lines
                                    ' below.
                                    objAbbrInfo = .Item(intTigrisIndexArr(intIndex)).Copy()
                                    objAbbrInfo = ConvertItem(objUnityAbbr, objAbbrInfo, objTigrisDeviceInfo, blnFromDeviceImport, eumSelectFaxType)
                                    ' The slot index is the same one read from above, so the
                                    ' converted record replaces the slot it came from.
                                    .Item(intTigrisIndexArr(intIndex)) = objAbbrInfo.Copy()
                                    intIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of slots filled: 0 when none was free or no source entry
            ' qualified.
            Return intIndex
        End Function
#End Region

#Region "Convert Item (T3ph10 -> TIGRIS(CARD))"
        ''' <summary>
        ''' Convert Item (T3ph10 -> TIGRIS(CARD)) 
        ''' </summary>
        Public Shared Function ConvertItem(ByVal objUnityAbbr As v40.Device.Address.CAbbr _
                                           , ByVal objTigrisAbbr As CABUDataInfo _
                                           , ByVal objTigrisDeviceInfo As v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter.CABUDeviceInformation _
                                           , ByVal blnFromDeviceImport As Boolean _
                                           , ByVal eumSelectFaxType As SelectFaxType) As CABUDataInfo
            ' The record passed in is changed and is also returned, so callers may use either the
            ' argument or the result.
            With objTigrisAbbr
                .Entry = True
                ' EditMode 0 becomes 2 and 4 becomes 3; any other value is left as it is. These
                ' are the two values the move methods accept as free slots.
                Select Case .EditMode
                    Case 0
                        .EditMode = 2
                    Case 4
                        .EditMode = 3
                End Select

                ' Every converted record becomes a main TAN entry named after the source, and its
                ' sub-name is emptied.
                With .Info
                    Rem tpye setting
                    .MainSub = "Main"
                    .OneTouchType = "TAN"
                    Rem name setting
                    .TanName = objUnityAbbr.Name
                    .SubName = ""

                End With
                Rem each mode change 
                Select Case objUnityAbbr.SendConfiguration.AddressInfo.SendMode

                    ' SendMode is matched as an exact string. A value that matches no case leaves
                    ' the comm mode and send settings as they were, with only the common fields
                    ' above written. Each case writes only its own send-info section.
                    Case "Email"
                        Rem ComMode 
                        .Info.ComMode = "PC(Email)"
                        Rem Email setting 
                        With .Abbr.SendInfo.EmailToPC
                            .Address = objUnityAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                    Case "Ftp"
                        Rem ComMode 
                        .Info.ComMode = "ScanToFTP"
                        Rem Ftp setting 
                        With .Abbr.SendInfo.ScanToServer
                            .IP_Address = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .Directory = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.User
                            .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            ' Each of the three FTP flags is stored as the text Yes or No.
                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                                Case False
                                    .ProxyUse = "No"
                                Case True
                                    .ProxyUse = "Yes"
                            End Select
                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                                Case False
                                    .PassiveMode = "No"
                                Case True
                                    .PassiveMode = "Yes"
                            End Select
                            Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                                Case False
                                    .Anonymous = "No"
                                Case True
                                    .Anonymous = "Yes"
                            End Select

                        End With
                    Case "Smb"
                        Rem ComMode 
                        .Info.ComMode = "PC(SMB)"
                        Rem Smb setting 
                        With .Abbr.SendInfo.PCSMB
                            .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Host
                            .FilePath = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Folder
                            .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.User
                            .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Password
                        End With
                    Case "Fax"
                        ' When GetLineModel() returns 1, the line chosen in the fax settings
                        ' decides the mode: Line2 gives G3-2, and any other value gives G3-1. Any
                        ' other line model gives plain G3.
                        If (objTigrisDeviceInfo.GetLineModel() = 1) Then
                            Select Case objUnityAbbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                                Case "Line2"
                                    .Info.ComMode = "G3-2"
                                Case Else
                                    .Info.ComMode = "G3-1"
                            End Select
                        Else
                            .Info.ComMode = "G3"
                        End If

                        With .Abbr.SendInfo.G3
                            .Phone = objUnityAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                            .InternationalEnabled = objUnityAbbr.FaxConfiguration.FaxCommonMode.IsOverseas
                        End With

                    Case "Ifax"
                        Rem ComMode 
                        .Info.ComMode = "E-mail"
                        Rem Email setting 
                        With .Abbr.SendInfo.Email
                            .Address = objUnityAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                    Case "IPAddressFax"
                        Rem ComMode 
                        .Info.ComMode = "LAN-FAX"
                        Rem LanFax setting 
                        With .Abbr.SendInfo.LanFax
                            .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                            ' Model is compared with the name of the Color member as text, so only
                            ' that exact string gives Color, and anything else gives Black and
                            ' White.
                            If objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = v40.Device.Common.CEnumDefine.TargetModelType.Color.ToString Then
                                .ColorAbility = "Color"
                            Else
                                .ColorAbility = "Black and White"
                            End If

                        End With
                    Case "SipFax"
                        Rem ComMode 
                        .Info.ComMode = "SIP-FAX"
                        Rem SipFax setting 
                        With .Abbr.SendInfo.SipFax
                            .Phone = objUnityAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                            If objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = v40.Device.Common.CEnumDefine.TargetModelType.Color.ToString Then
                                .ColorAbility = "Color"
                            Else
                                .ColorAbility = "Black and White"
                            End If
                        End With
                    ' These cases do nothing, since Visual Basic cases do not fall through; only
                    ' None can reach the import branch below.
                    Case "Box"
                    Case "Abbr"
                    Case "GroupAbbr"
                    Case "UniversalSend"
                    ' For None, scanner settings are written only when converting for a device
                    ' import; otherwise the record keeps just the common fields.
                    Case "None"
                        Rem Import Operation
                        If blnFromDeviceImport Then
                            Rem ComMode 
                            .Info.ComMode = "Scanner"
                            With .Abbr.SendInfo.Scanner
                                .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                                .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                                .FileType = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder

                                ' The compression flags are tested in the order MR, MMR, MH, JBIG,
                                ' and the first one set decides; when none is set, EnCoding is
                                ' left unchanged.
                                If objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = True Then
                                    .EnCoding = "MR"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = True Then
                                    .EnCoding = "MMR"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = True Then
                                    .EnCoding = "MH"
                                ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = True Then
                                    .EnCoding = "MR"
                                End If
                            End With
                        End If
                End Select
            End With

            Return objTigrisAbbr
        End Function
#End Region
    End Class
End Namespace
