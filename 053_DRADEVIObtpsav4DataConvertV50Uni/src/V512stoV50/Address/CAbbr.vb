' Converts individual address-book entries from the V512s data objects into the V50 ones, along
' three paths. CreateCollection builds a new V50 list through ConvertItem, which copies each field
' by hand, and it drops entries whose send mode is None. MoveCollection does not build a list: it
' writes qualifying source entries into existing V50 entries flagged Modified or Registered, from
' a start index onward, and returns how many it overwrote. The Convert overloads keep every entry
' and fill a defaulted V50 object by reflection. Every path ends by mapping the edit flag through
' CCommon.GetEditFlag.
Option Strict On
Option Explicit On 


Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common

Namespace V512stoV50.Address
Public Class CAbbr

    ''' <summary>
    ''' 個別宛先コレクションの作成
    ''' </summary>
    ''' <param name="sourceList">作成元の個別宛先コレクション</param>
    ''' <returns>新しいコレクション</returns>
    ''' <remarks>未定義モードは除外されます。</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        ' The new list starts empty and an entry with send mode None is never added, so the result
        ' can be shorter than sourceList and its positions need not match the source.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        Dim source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr = Nothing

        For Each source In sourceList
            'ｺﾝﾊﾞｰﾄ可能な送信モードかどうか
            If Not IsEnableSendMode(source) Then Continue For

            ' dest is reset on each pass because ConvertItem takes it ByRef and only allocates
            ' when it is Nothing. Without the reset, every pass would overwrite the previous item
            ' and add that same object again.
            dest = Nothing
            destList.Add(ConvertItem(source, dest))
        Next

        ' An empty sourceList, or one in which every entry has send mode None, returns an empty
        ' collection rather than Nothing.
        CreateCollection = destList

    End Function

    ''' <summary>
    ''' 個別宛先コレクションの変換
    ''' </summary>
    ''' <param name="sourceList">コンバート元</param>
    ''' <param name="destList">コンバート先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>編集の件数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer _
                                                    ) As Integer

        Dim i As Integer
        Dim iCount As Integer
        ' Holds the destList indexes of the eligible slots in ascending order. It stays Nothing
        ' when no slot qualifies, and the iCount > 0 test below guards that case.
        Dim aryEdit() As Integer = Nothing
        ' Serves both as the index of the next slot to fill and, on return, as the count of slots
        ' overwritten. It starts at 0, so an early exit reports that nothing was converted.
        Dim idx1 As Integer = 0

        iCount = 0
        With destList
            'ｺﾝﾊﾞｰﾄの開始位置
            If intStartIndex > (.Count - 1) Then GoTo PROC_EXIT

            '変更されるべき位置を取得
            For i = intStartIndex To .Count - 1
                ' Only slots whose V50 edit flag is Modified or Registered are collected; a slot
                ' with any other flag is left untouched.
                Select Case .Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                        'カテゴリ間移動(from)と未編集は対象
                    Case Else
                        Continue For
                End Select

                ' The array grows by one element for each eligible slot, which keeps aryEdit(0 To
                ' iCount - 1) filled.
                ReDim Preserve aryEdit(iCount)
                aryEdit(iCount) = i
                iCount += 1
            Next

            '編集対象がある場合
            If iCount > 0 Then
                Dim source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr

                ' Example: destList has 5 entries, intStartIndex = 2, and only slots 2 and 4 are
                ' Modified or Registered, so aryEdit = {2, 4}. If sourceList yields three
                ' qualifying entries A, B and C, then A goes into slot 2, B goes into slot 4, C is
                ' skipped, and 2 is returned.
                For Each source In sourceList
                    ' A source entry flagged Modified or Registered in the V512s enum is never
                    ' written into a slot. Only entries with other flags are paired with slots, in
                    ' source order.
                    Select Case source.EditFlag
                         'カテゴリ間移動と未編集は除外
                        Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                            Continue For
                    End Select

                    'ｺﾝﾊﾞｰﾄ可能な送信モードかどうか
                    If Not IsEnableSendMode(source) OrElse idx1 >= iCount Then Continue For

                    ' Qualifying source entries beyond the collected slots are skipped above. The
                    ' slot entry is already non-Nothing (its EditFlag was read above), so
                    ' ConvertItem updates it in place.
                    Call ConvertItem(source, destList(aryEdit(idx1)))

                    ' The slot index advances only after a conversion, so slots are filled
                    ' strictly in the order they were collected.
                    idx1 += 1
                Next
            End If
        End With

PROC_EXIT:
        ' Returns the number of slots overwritten, from 0 up to iCount; destList keeps its length
        ' and all its other entries.
        MoveCollection = idx1

    End Function

    ''' <summary>
    ''' 宛先内容を変換可能かどうか
    ''' </summary>
    ''' <param name="source">宛先内容</param>
    ''' <returns>True:変換可能 False:変換不可</returns>
    ''' <remarks></remarks>
    Private Overloads Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr _
                                                       ) As Boolean
        ' Starts as True, so only the None case below turns it off and every other send mode is
        ' accepted for conversion.
        IsEnableSendMode = True

        With source
            Select Case .WhatIsMySendMode()
                Case CEnumDefine.SendModeType.None, CEnumDefine.SendModeType.None, CEnumDefine.SendModeType.None
                    IsEnableSendMode = False
                Case Else
                    'その他は対象
            End Select
        End With

    End Function

    ''' <summary>
    ''' 現行ｙバージョアドレス帳コンバート（単一アイテム）
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr _
                                                 ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        ' dest is ByRef, so when the caller passes Nothing the new object is both stored back into
        ' the caller's variable and returned. An existing dest is updated in place and keeps every
        ' property this method does not set.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' 参照権限
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence()
            ' ReferLicence is replaced with a new object on each call. The use mode is always
            ' "Level" and the group number is always "0"; only the permitted level comes from the
            ' source, so a group number in the source is not carried over.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' None of the nested objects from SendConfiguration down are created here. dest must
            ' already hold non-Nothing instances of each, or these With blocks throw
            ' NullReferenceException.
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
                    ' Every send-mode block below is copied whatever SendMode says, so settings
                    ' for modes that are not in use also carry over.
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
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ' As with SendConfiguration, the fax sub-objects must already exist on dest, because
            ' only their values are assigned here.
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'v3.2-34.モデル,v3.45.モデル,v4.0-40.モデルの場合
                    'ECM OFF とV.34 高速通信をOFF には設定できない。
                    'ECM OFF とV.34 高速通信をON にした場合、V.34 高速通信をOFF にする。
                    If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                        ' This check must follow the copies of both flags. For example, source ECM
                        ' OFF = True and V.34 OFF = True give dest ECM OFF = True and V.34 OFF =
                        ' False.
                        .IsV34ModemOFF = False
                    End If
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
                            ' The source resolution values are strings, which ChengeBoolean turns
                            ' into Booleans. A value that CBool cannot parse throws
                            ' InvalidCastException out of ConvertItem, leaving dest partly filled.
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

            ' The edit flag is set last, and it is mapped between the two enum types by
            ' CCommon.GetEditFlag rather than copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        ConvertItem = dest

    End Function

    '文字列の真偽値への変換
    Private Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB string comparison treats Nothing as equal to "", so a missing value and an empty
        ' value both give False without reaching CBool.
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts "True" or "False" in any letter case, and numeric text where "0" gives
        ' False and any other number gives True. Any other text throws InvalidCastException.
        Return CBool(strParam)

    End Function


    ''' <summary>
    ''' 個別宛先コレクションの作成
    ''' </summary>
    ''' <param name="sourceList">作成元の個別宛先コレクション</param>
    ''' <returns>新しいコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this overload filters nothing out, so the result has exactly
        ' one element per source element, in the same order.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        Dim source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr

        For Each source In sourceList
            ' Convert(source) resolves to the single-item overload below; it is not a recursive
            ' call on the collection.
            destList.Add(Convert(source))
        Next

        Convert = destList

    End Function

    ''' <summary>
    ''' 個別宛先コレクション要素の作成
    ''' </summary>
    ''' <param name="source">作成元</param>
    ''' <returns>新しい要素</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        ' SetDefault(True) runs before the reflection transfer. Any property that Transfer sets
        ' overwrites its default, and any property it skips keeps the default.
        dest.SetDefault(True)

        Dim objDest As Object = dest
        ' The edit flag is assigned after this transfer, so the value from CCommon.GetEditFlag is
        ' the final one whatever Transfer wrote to EditFlag.
        CTransferByReflection.Transfer(source, objDest)

        '編集フラグ
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Convert = dest

    End Function

End Class
End Namespace
