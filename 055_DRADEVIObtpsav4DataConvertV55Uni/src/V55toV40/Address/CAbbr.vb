Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V55toV40.Address

''' <summary>
''' Converts V55 CAbbr entries into the V40 CAbbr form. There are two routes. CreateCollection,
''' MoveCollection and ConvertItem copy fields by name and drop entries in three folder send modes.
''' Convert copies by reflection and keeps every entry.
''' </summary>
Public Class CAbbr
#Region "Methods"

#Region "Convert Method"

#Region "Shared Method"

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="sourceList">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
        ' Builds a new V40 collection rather than filling an existing one. Entries rejected by
        ' IsEnableSendMode are skipped, so the result can be shorter than sourceList and positions
        ' need not match. An empty sourceList gives an empty collection.
        Dim destList As New DataObjectV40.Device.Address.CAbbrCollection()
        Dim source As DataObjectV55.Device.Address.CAbbr
        For Each source In sourceList
            If Not IsEnableSendMode(source) Then
                Continue For
            End If
            ' A typed Nothing makes ConvertItem allocate a fresh entry. The argument is not a
            ' variable, so the ByRef assignment lands in a temporary and the entry is taken from
            ' the return value.
            destList.Add(ConvertItem(source, DirectCast(Nothing, DataObjectV40.Device.Address.CAbbr)))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Writes converted entries over existing slots of destList instead of adding new ones. Slots
    ''' are the entries at or after intStartIndex whose EditFlag is Update or Add. Sources are the
    ''' entries whose EditFlag is None, AddIgnore or DeleteIgnore and that pass IsEnableSendMode.
    ''' Both are taken in order and paired one to one, and the count of slots written is returned.
    ''' Example: flags at indexes 0 to 4 are None, Add, None, Update, Add and intStartIndex is 1.
    ''' The slots are then 1, 3 and 4. The first qualifying source goes to index 1, the second to 3,
    ''' the third to 4, and the result is 3.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
        ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim key As Integer
        Dim arrIndex() As Integer = Nothing

        key = 0
        Dim intRet As Integer = 0

        With destList
            ' Nothing is scanned unless intStartIndex is at most Count - 1. With Count 5, a start
            ' of 5 or more returns 0.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                              DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one for each slot found and keeps the earlier
                            ' indexes. It stays Nothing when no slot is found, which is why key is
                            ' checked before the array is read.
                            ReDim Preserve arrIndex(key)
                            arrIndex(key) = i
                            key += 1
                    End Select
                Next
                If key > 0 Then
                    Dim source As DataObjectV55.Device.Address.CAbbr
                    For Each source In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                  DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                  DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(source) Then
                                    ' The slot is not Nothing, so ConvertItem updates that
                                    ' existing entry in place instead of creating one. Each
                                    ' qualifying source takes the next slot; qualifying sources
                                    ' beyond the slots are not moved.
                                    If intRet >= key Then Exit For
                                    ConvertItem(source, .Item(arrIndex(intRet)))
                                    intRet += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' This is the number of slots written. It is 0 when no slot was found or no source
        ' qualified.
        Return intRet
    End Function

    ''' <summary>
    ''' Returns False only for the Dc_Client_Folder, Privilege_Folder and UserAuthentication_Folder
    ''' send modes, and True for any other value. CreateCollection and MoveCollection both drop
    ''' entries for which this is False.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="source">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <param name="dest">
    '''     [IN] 変換先（V1.0）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
        '引数のオブジェクトがNothingの場合、新規にインスタンスを生成する。
        If dest Is Nothing Then
            ' When dest is passed in, the same instance is updated and returned. Fields this
            ' method does not assign keep their previous values.
            dest = New DataObjectV40.Device.Address.CAbbr()
        End If

        With dest
#Region "Base"

            ' 名前： AbbrNo
            .AbbrNo = source.AbbrNo
            ' 名前： Name
            .Name = source.Name
            ' 名前： SearchKey
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced by a new object, so any earlier settings on dest are
            ' discarded. UseReferLicence is always "Level", whatever the source holds.
            .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence()
            ' ハードコーディング
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

            ' V4.0には参照グループNO無し
            .ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, SendConfiguration and the objects nested under it are written
            ' into as they stand on dest, not recreated. They must therefore already be
            ' non-Nothing there.
            With .SendConfiguration
                ' 名前： SendGroup
                .SendGroup = source.SendConfiguration.SendGroup
                ' 名前： NotificationMode
                With .NotificationMode
#Region "NotificationMode"

                    ' 名前： IsNotification
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    ' 名前： EmailMode
                    With .EmailMode
#Region "EmailMode"

                        ' 名前： ToInfo
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

#End Region
                    End With
#End Region
                End With
                ' 名前： EmailInfo
                With .EmailInfo
                    ' 名前： SubjectNo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    ' 名前： ContentsNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                ' 名前： TargetAddressType
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                ' 名前： AddressInfo
                With .AddressInfo
#Region "AddressInfo"

                    ' 名前： SendMode
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    ' 名前： EmailMode
                    With .EmailMode
#Region "EmailMode"

                        ' 名前： ToInfo
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

#End Region
                    End With
                    ' 名前： FtpServerMode
                    With .FtpServerMode
#Region "FtpServerMode"

                        ' 名前： User
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' 名前： Password
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        ' 名前： Folder
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        ' 名前： Address
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        ' 名前： PortNo
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        ' 名前： IsProxy
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        ' 名前： IsAnonymous
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        ' 名前： IsPassive
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

#End Region
                    End With
                    ' 名前： SmbMode
                    With .SmbMode
#Region "SmbMode"

                        ' 名前： Host
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        ' 名前： User
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        ' 名前： Password
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        ' 名前： Folder
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

#End Region
                    End With
                    ' 名前： BoxMode
                    With .BoxMode
#Region "BoxMode"

                        ' 名前： Name
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        ' 名前： BoxID
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

#End Region
                    End With
                    ' 名前： FaxMode
                    With .FaxMode
#Region "FaxMode"

                        ' 名前： PhoneNumber
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

#End Region
                    End With
                    ' 名前： IfaxMode
                    With .IfaxMode
#Region "IfaxMode"

                        ' 名前： ToInfo
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

#End Region
                    End With
                    ' 名前： SipFaxMode
                    With .SipFaxMode
#Region "SipFaxMode"

                        ' 名前： PhoneNumber
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

#End Region
                    End With
                    ' 名前： IPAddressFaxMode
                    With .IPAddressFaxMode
#Region "IPAddressFaxMode"

                        ' 名前： Host
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        ' 名前： PortNo
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

#End Region
                    End With
                    ' 名前： WebDavMode
                    With .WebDavMode
#Region "WebDavMode"

                        ' 名前： Address
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        ' 名前： Folder
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        ' 名前： IsProxy
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        ' 名前： IsSsl
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        ' 名前： Password
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        ' 名前： PortNo
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        ' 名前： User
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User

#End Region
                    End With
                    ' 名前： AbbrNo
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    ' 名前： GroupAbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' 名前： SmimeSetting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    ' SmimeSetting itself stays the dest object; only its four fields are
                    ' overwritten from the source.
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

#End Region
                End With
            End With
        End With

#End Region

#Region "Fax"

        ' The fax part is also written into dest's existing FaxConfiguration objects, so these
        ' must already exist.
        With dest.FaxConfiguration
            ' 名前： NetworkFaxMode
            .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
            ' 名前： FaxCommonMode
            With .FaxCommonMode
#Region "FaxCommonMode"

                ' 名前： FaxCapability
                .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                ' 名前： CommLine
                With .CommLine
#Region "CommLine"

                    ' Line is copied unchanged. CommLine is set only when the source Line is
                    ' "Line3" or "Line4", and then to "None". In
                    ' every other case dest keeps the CommLine it already had.
                    .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                    .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    ' Line must not be Nothing, since Equals is called on it.
                    If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) OrElse _
                       (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                        .CommLine = "None"
                    End If

#End Region
                End With
                ' 名前： IsOverseas
                .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                ' 名前： IsEcmOFF
                .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                ' 名前： IsV34ModemOFF
                .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                ' 名前： InOutSide
                With .InOutSide
#Region "InOutSide"

                    ' 名前： Enable
                    .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                    ' 名前： Side
                    .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

#End Region
                End With
                ' 名前： NumberOfOriginal
                .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                ' 名前： IsCheck
                .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

#End Region
            End With
            ' 名前： FaxSendMode
            With .FaxSendMode
#Region "FaxSendMode"

                ' 名前： IsQuickSend
                .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                ' 名前： IsPasswordSend
                .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                ' 名前： IsPollingSend
                .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                ' 名前： IsFCode
                .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                ' 名前： IdSend
                .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                ' 名前： Timer
                With .Timer
#Region "Timer"

                    ' 名前： IsEnable
                    .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                    ' 名前： TimeAccessValue
                    With .TimeAccessValue
#Region "TimeAccessValue"

                        ' 名前： Hour
                        .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        ' 名前： Minute
                        .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

#End Region
                    End With

#End Region
                End With
                ' 名前： TxSUB
                .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                ' 名前： TxPWD
                .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

#End Region
            End With
            ' 名前： IfaxMode
            With .IfaxMode
#Region "IfaxMode"

                ' 名前： Capability
                With .Capability
#Region "Capability"

                    ' 名前： IfaxCapability
                    .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                    ' 名前： ResolutionCapability
                    With .ResolutionCapability
#Region "ResolutionCapability"

                        ' 名前： IsResol200_100
                        .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                        ' 名前： IsResol200_200
                        .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                        ' 名前： IsResol300_300
                        .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                        ' 名前： IsResol400_400
                        .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                        ' 名前： IsResol600_600
                        .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

#End Region
                    End With
                    ' 名前： PaperCapability
                    With .PaperCapability
#Region "PaperCapability"

                        ' 名前： IsFaxOriginalWidth1
                        .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                        ' 名前： IsFaxOriginalWidth2
                        .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                        ' 名前： IsFaxOriginalWidth3
                        .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

#End Region
                    End With
                    ' 名前： Compression
                    With .Compression
#Region "Compression"

                        ' 名前： IsMh
                        .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                        ' 名前： IsMr
                        .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                        ' 名前： IsMmr
                        .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                        ' 名前： IsJbig
                        .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

#End Region
                    End With

#End Region
                End With

#End Region
            End With
        End With

#End Region

#Region "Common"

        ' The V55 and V40 edit flags are separate enum types, so the value is mapped through
        ' GetEditFlag rather than assigned.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

#End Region

        Return dest

    End Function

    ''' <summary>
    ''' Turns a V55 string into a V40 Boolean. An empty string gives False, and so does Nothing,
    ''' because VB compares Nothing equal to "". Any other value goes to CBool, which accepts "True"
    ''' or "False" in any case, or a numeric string where "0" gives False and "2" gives True. Any
    ''' other text throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

#End Region

#Region "Normal Method"

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="sourceList">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, no send-mode filter is applied here. Each source entry yields
        ' exactly one output entry, in the same order.
        Dim destList As New DataObjectV40.Device.Address.CAbbrCollection()
        Dim source As DataObjectV55.Device.Address.CAbbr
        For Each source In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="source">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

        Dim dest As New DataObjectV40.Device.Address.CAbbr()
        ' Defaults are set first so that properties the reflection transfer does not fill keep
        ' their V40 defaults. Running SetDefault after Transfer would wipe the copied values.
        dest.SetDefault(True)
        ' EditFlag is then set explicitly, replacing any value the transfer put there.
        CTransferByReflection.Transfer(source, CObj(dest))

        '**** Common ****'
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

#End Region

End Class


End Namespace
