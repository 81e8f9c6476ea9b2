' Converts abbreviated-address entries from the DataObjectV53 model (aliased BaseV55) to the
' DataObjectV50 model, either one entry at a time or as whole collections. CreateCollection and
' MoveCollection both keep only entries that pass IsEnableSendMode and copy each kept entry
' through ConvertItem. ConvertItem maps fields by hand and pins some reference-licence values.
' CreateCollection builds new entries, while MoveCollection overwrites existing destination
' entries in place. The Convert overloads instead fill a defaulted destination by reflection and
' copy every entry without filtering. Every path ends by mapping the edit flag through
' ModelConvert.GetEditFlag.
Imports BaseV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports BaseV55 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports ModelConvert = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV50.Common.CCommon

Namespace V53toV50.Address
''' <summary>
''' Holds only Shared functions and no fields, so calls need no instance and no order between them.
''' </summary>
Public Class CAbbr

#Region "オブジェクトの生成"

    ''' <summary>
    ''' Builds a fresh V50 collection with a converted copy of each source entry whose send mode is
    ''' not NotRegistered, in source order. Skipped entries leave no gap, so destination positions
    ''' can differ from source positions. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As BaseV55.Device.Address.CAbbrCollection) As BaseV50.Device.Address.CAbbrCollection
        Dim dest As New BaseV50.Device.Address.CAbbrCollection
        For Each c As BaseV55.Device.Address.CAbbr In sourceList
            If CAbbr.IsEnableSendMode(c) Then
                ' Passing Nothing makes ConvertItem allocate a new entry, which it returns for
                ' Add.
                dest.Add(CAbbr.ConvertItem(c, Nothing))
            End If
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Writes converted source entries over existing destination entries instead of adding new
    ''' ones, and returns how many were written. Targets are destination entries from intStartIndex
    ''' onward flagged Modified or Registered. Eligible sources are those flagged Appended, Modified
    ''' or Registered with an enabled send mode. They pair up in order, so the n-th eligible source
    ''' overwrites the n-th target. Example: with targets at indexes 1, 3 and 4, four eligible
    ''' sources fill those three slots and return 3; two eligible sources change only indexes 1 and
    ''' 3 and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As BaseV55.Device.Address.CAbbrCollection _
                                        , ByRef destList As BaseV50.Device.Address.CAbbrCollection _
                                        , ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Destination indexes chosen as targets, in ascending order; the array grows by one slot
        ' per match.
        Dim iTarget As Integer() = Nothing
        Dim count As Integer = 0

        ' Number of source entries written so far; also the next iTarget slot to use, and the
        ' return value.
        Dim j As Integer = 0
        With destList
            ' Returns 0 without writing when intStartIndex is at or past Count.
            If (intStartIndex >= .Count) Then
                Return 0
            End If

            'データ件数の取得
            For i = intStartIndex To .Count - 1
                ' Only Modified and Registered destination slots can be reused; any other flag
                ' skips the index.
                Select Case .Item(i).EditFlag
                    Case BaseV50.Device.Common.CEnumDefine.EEditFlag.Modified, BaseV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case Else
                        Continue For
                End Select
                ' ReDim Preserve keeps the earlier indexes while adding room for this one.
                ReDim Preserve iTarget(count)
                iTarget(count) = i
                count += 1
            Next i
            ' With no reusable slot nothing is written, so the source is never scanned.
            If (count <= 0) Then
                Return 0
            End If

            For Each c As BaseV55.Device.Address.CAbbr In sourceList
                ' Stops once every target slot is filled; remaining eligible sources are dropped,
                ' not appended.
                If (j >= count) Then
                    Exit For
                End If
                Select Case c.EditFlag
                    Case BaseV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         BaseV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         BaseV55.Device.Common.CEnumDefine.EEditFlag.Registered

                        ' j advances only when a write happens, so an ineligible source never uses
                        ' up a target.
                        If CAbbr.IsEnableSendMode(c) Then
                            ' The existing entry is passed in, so ConvertItem overwrites its
                            ' fields, including its edit flag, rather than allocating a new one.
                            CAbbr.ConvertItem(c, .Item(iTarget(j)))
                            j += 1
                        End If

                End Select
            Next
        End With

        Return j

    End Function

    ''' <summary>
    ''' Returns False only when the send mode is NotRegistered, and True for every other value.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As BaseV55.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode
            Case BaseV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 BaseV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 BaseV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select

        Return True


    End Function

    ''' <summary>
    ''' Copies one entry field by field into dest and returns it. When dest is Nothing, a new V50
    ''' entry is created and, because dest is ByRef, also handed back to the caller's variable;
    ''' otherwise the given object is updated in place. Nested settings such as SendConfiguration
    ''' and FaxConfiguration are written through rather than replaced, so V50 members not listed
    ''' here keep their earlier values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As BaseV55.Device.Address.CAbbr _
                                     , ByRef dest As BaseV50.Device.Address.CAbbr) As BaseV50.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New BaseV50.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced with a new object, dropping its earlier values. Only
            ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0" whatever the source holds.
            .ReferLicence = New BaseV50.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' The S/MIME settings are copied member by member into the existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' For a source on Line3 or Line4, the destination
                        ' CommLine becomes "None"; otherwise it keeps its prior value. This runs
                        ' after Line is copied and does not change Line.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' Each resolution value goes through ChengeBoolean, which takes a
                            ' String and yields the Boolean for the V50 Is* flag; an empty value
                            ' becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' Set last, so the mapped flag is what remains on dest, also when MoveCollection
            ' overwrites an existing entry.
            .EditFlag = ModelConvert.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>
    '''  文字列から論理型にキャスト
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>論理値</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic, Nothing compares equal to "", so both a null and an empty value give
        ' False without reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text (zero gives
            ' False, any other number True). Other text throws InvalidCastException, which is not
            ' caught here.
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Converts every source entry through the reflection-based Convert, keeping order and count;
    ''' unlike CreateCollection, entries whose send mode is NotRegistered are not filtered out.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As BaseV55.Device.Address.CAbbrCollection) As BaseV50.Device.Address.CAbbrCollection
        Dim dest As New BaseV50.Device.Address.CAbbrCollection
        For Each source As BaseV55.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    Public Shared Function Convert(ByVal source As BaseV55.Device.Address.CAbbr) As BaseV50.Device.Address.CAbbr
        Dim dest As New BaseV50.Device.Address.CAbbr
        ' Defaults are set first so that members the transfer leaves untouched still hold V50
        ' default values.
        dest.SetDefault(True)

        Dim obj As Object = dest
        ' obj holds the same instance as dest when passed, and dest, not obj, is what gets
        ' returned.
        CTransferByReflection.Transfer(source, obj)

        ' 編集結果フラグ
        dest.EditFlag = ModelConvert.GetEditFlag(source.EditFlag)

        Return dest
    End Function

#End Region

End Class
End Namespace
