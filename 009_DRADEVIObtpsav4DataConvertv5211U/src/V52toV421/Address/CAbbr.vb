' Converts address book entries between CAbbr objects of the same DataObjectV5211 type. It can
' copy them field by field through ConvertItem, or copy everything through reflection in the
' Convert overloads. CreateCollection filters the source list with IsEnableSendMode and builds a
' new list of fresh copies. MoveCollection instead reuses destination slots whose EditFlag is
' Deleted or Modified, overwriting them with Registered sources. Every path ends by setting
' EditFlag through Common.CCommon.GetEditFlag, and all members are Shared with no state kept
' between calls.
Option Explicit On 
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common


Namespace V52toV421.Address

Public Class CAbbr

#Region "メンバー関数"

    '============================================================================================'
    '概要：アドレス帳機能リスト作成
    '機能：
    '引数：機能リスト
    '戻値：変換後の機能リスト
    '備考：
    '============================================================================================'
    Public Shared Function CreateCollection( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        ' A new collection is always returned, so an empty source list, or one where every entry
        ' has a NotRegistered send mode, gives an empty collection rather than Nothing.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                ' Nothing is passed as dest, so ConvertItem creates a new CAbbr for each entry and
                ' the object added here is a separate copy of the source entry.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>ソースリスト内のすべてのデータをディストリストに記録する</summary>
    ''' <param name="sourceList">ソースリスト</param>
    ''' <param name="destList">ディストリスト</param>
    ''' <returns>更新した件数</returns>
    Public Shared Function MoveCollection( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection _
                , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection _
                , ByVal intStartIndex As Integer _
                ) As Integer
        ' Works in two passes. First it records, in ascending order, the destList indices from
        ' intStartIndex onward whose EditFlag is Deleted or Modified. Then it walks sourceList and
        ' writes each Registered source with an enabled send mode into the next recorded slot. The
        ' count returned is the number of slots overwritten, which is never more than the number
        ' of recorded slots or the number of qualifying sources.
        Dim intEditAbbrCount As Integer
        ' Starts as Nothing and grows by one element per recorded slot, so it is only read when
        ' intEditAbbrCount is above zero.
        Dim intEditAbbrIndex() As Integer = Nothing
        ' Points at the next unused entry of intEditAbbrIndex, and is also the value the method
        ' returns.
        Dim intEditAbbrPos As Integer
        intEditAbbrCount = 0
        intEditAbbrPos = 0
        ' ディストコレクション内で変更が発生しているアドレスのインデックス位置をリスト化する。
        With destList
            ' Nothing is collected or written unless intStartIndex is at or below the last index of
            ' destList. Otherwise the method returns 0 and destList is left as it was.
            If intStartIndex <= .Count - 1 Then
                ' Example: destList has 5 entries, index 1 is Modified and index 3 is Deleted, and
                ' intStartIndex is 1; the loop records [1, 3] and intEditAbbrCount ends at 2. An
                ' entry before intStartIndex is never recorded, even if it is Modified.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve to index intEditAbbrCount makes the array one element
                            ' longer while keeping the indices already stored.
                            ReDim Preserve intEditAbbrIndex(intEditAbbrCount)
                            intEditAbbrIndex(intEditAbbrCount) = i
                            intEditAbbrCount = intEditAbbrCount + 1
                        Case Else
                            'Nop
                    End Select
                Next
                ' When no Deleted or Modified slot was found, sourceList is not walked at all and
                ' 0 is returned.
                If intEditAbbrCount > 0 Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Only sources whose EditFlag is Registered are considered; every
                            ' other flag falls to Case Else and is skipped.
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                                ' 送信モードが入出力なのかチェックする。入出力の場合スルー
                                If IsEnableSendMode(source) Then
                                    ' The existing entry is overwritten in place, field by field.
                                    ' Fields that ConvertItem does not assign keep their old
                                    ' values. Once the slots run out, the remaining qualifying
                                    ' sources are not moved.
                                    If intEditAbbrPos >= intEditAbbrCount Then Exit For
                                    ' Continuing the example with three qualifying sources: the
                                    ' first fills index 1, the second fills index 3, and the third
                                    ' reaches the Exit For above, so the method returns 2. AbbrNo
                                    ' is saved before the copy because ConvertItem writes
                                    ' source.AbbrNo over it.
                                    Dim strAbbrNo As String = .Item(intEditAbbrIndex(intEditAbbrPos)).AbbrNo
                                    ' dest is not Nothing here, so ConvertItem updates the
                                    ' existing destination entry instead of creating one, and it
                                    ' also replaces that entry's EditFlag with the GetEditFlag
                                    ' result.
                                    ConvertItem(source, .Item(intEditAbbrIndex(intEditAbbrPos)))
                                    ' Only the top-level AbbrNo is put back;
                                    ' SendConfiguration.AddressInfo.AbbrNo keeps the value copied
                                    ' from the source.
                                    .Item(intEditAbbrIndex(intEditAbbrPos)).AbbrNo = strAbbrNo
                                    intEditAbbrPos = intEditAbbrPos + 1
                                End If
                            Case Else
                                'Nop
                        End Select
                    Next
                End If
            End If
        End With
        'データを移行後に処理件数を返す
        Return intEditAbbrPos
    End Function

    ''' <summary>アドレス帳が入出力データなのか判断する</summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As Boolean
        ' Returns False only when WhatIsMySendMode gives NotRegistered; every other send mode
        ' counts as enabled and lets the entry be created or moved.
        Dim enableSendMode As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType
        enableSendMode = source.WhatIsMySendMode()
        Select Case enableSendMode
            Case CEnumDefine.SendModeType.NotRegistered _
               , CEnumDefine.SendModeType.NotRegistered _
               , CEnumDefine.SendModeType.NotRegistered
                ' 送信モードが入出力なのかチェックする
                Return False
            Case Else
                Return True
        End Select
    End Function

    '============================================================================================'
    '概要：アドレス帳機能項目変換
    '機能：
    '引数：機能項目
    '戻値：変換後の機能項目
    '備考：
    '============================================================================================'
    Public Shared Function ConvertItem( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr _
        , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr _
        ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        'デフォルトメソッドで定義されていない動的な変数で取り扱いたいのかわからないので・・・
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        ' Copies each listed property from source onto dest, one assignment at a time, and returns
        ' dest. Because dest is ByRef, a caller that passes a variable holding Nothing gets the
        ' new instance back in that variable as well as in the return value. Properties not listed
        ' here keep whatever dest already had.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            'Device.Address.Parameter
            .SendConfiguration.SendGroup = source.SendConfiguration.SendGroup
            .SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            .SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            .SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
            .SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType
            .SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode
            .SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
            .SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
            .SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
            .SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
            .SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
            .SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
            .SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
            .SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            .SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
            .SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            .SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            .SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            .SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            .SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            .SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            .SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            .SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            .SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User
            'Device.Address.Parameter
            .SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            .SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
            .SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
            'Device.Address.Parameter
            .FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
            'Device.Address.Parameter
            .FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            'Device.Address.Parameter
            .FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
            .FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            'Device.Address.Parameter
            .FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            .FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            .FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            'Device.Address.Parameter
            .FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            .FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            'Device.Address.Parameter
            .FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            .FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
            'Device.Address.Parameter
            .FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            .FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            .FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            .FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            .FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            'Device.Address.Parameter
            .FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
            .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
            .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
            .FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            .FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
            'Device.Address.Parameter
            .FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
            'Device.Address.Parameter
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 _
                                = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 _
                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 _
                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 _
                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 _
                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
            'Device.Address.Parameter
            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
            'Device.Address.Parameter
            .FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
            .FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
            .FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
            .FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
            ' EditFlag is set last and mapped through Common.CCommon.GetEditFlag instead of
            ' copied, which also replaces the flag of a reused entry in MoveCollection.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' An empty string maps to False, and so does Nothing, because VB compares Nothing equal to "".
    ''' Otherwise CType uses VB's string-to-Boolean conversion, which accepts "True" or "False" in
    ''' any letter case and numeric text such as "1" (True) or "0" (False). Any other text raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function




    '============================================================================================'
    '概要：アドレス帳リスト変換（リフレクションによる全項目転送）
    '機能：
    '引数：機能リスト
    '戻値：変換後の機能リスト
    '備考：
    '============================================================================================'


    Public Shared Function Convert( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, every entry is converted, with no send-mode filter, and each
        ' one goes through the reflection-based overload below.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    Public Shared Function Convert( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        ' SetDefault(True) runs before the transfer, so any property that
        ' CTransferByReflection.Transfer does not set keeps its default value.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        dest.SetDefault(True)
        ' dest is handed to Transfer through an Object variable, and the same dest variable is
        ' then updated and returned.
        Dim obj As Object = dest
        CTransferByReflection.Transfer(source, obj)
        ' Assigned after Transfer, so the mapped flag replaces whatever EditFlag value the
        ' reflection copy wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

#End Region

End Class
End Namespace
