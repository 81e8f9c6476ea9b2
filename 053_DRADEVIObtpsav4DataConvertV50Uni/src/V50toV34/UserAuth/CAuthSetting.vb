' Converts V50 user authentication settings into the V34 form. ConvertItem walks the common mode,
' the auth mode with its server settings, the track mode and the public user setting. It copies
' most fields directly and recomputes a few where the versions differ: a combined authentication
' type, the "UserSelect" track type, and function limits that V50 holds as strings such as "Off",
' "BlackOnly" and "All". ConvertList converts one Active Directory domain entry and is called once
' per entry while the domain list is rebuilt. IsNeedTrack, supplied by the caller, is the only
' outside input that changes a converted value.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports N50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V50toV34.UserAuth
''' <summary>
''' AuthSetting設計情報クラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' AuthSetting設計情報変換処理
    ''' </summary>
    ''' <param name="source">V50版</param>
    ''' <param name="dest">設計情報変換中間オブジェクト</param>
    ''' <param name="IsNeedTrack">Track使用かどうか</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' Created 2008/11/04
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DV34.Device.UserAuth.CAuthSetting
        Dim h As Integer = 0

        ' A Nothing dest is replaced with a new V34 AuthSetting. Its nested sections are written
        ' below without being created, so its constructor must supply them.
        If CObj(dest) Is Nothing Then
            dest = New DV34.Device.UserAuth.CAuthSetting
        End If

        With dest
            'CommonMode 
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn ' ブランク時不明な場合を考え true or false 両方含める
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode

                ' V50 → V34 への変換
                ' V50の場合、内容に関わらすDeviceAndServerとし,DefaultにDeviceAndUserケースと Device and Server ケースを含める

                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' V34 has no combined type, so a V50 "DeviceAndServer" takes the V50
                    ' DefaultAuthType instead; every other AuthType passes through unchanged.
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting 
                With .ServerSetting

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'ActiveDirectoryDomainInfoList 
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    ' The V34 list is rebuilt from scratch and filled in source order with one
                    ' ConvertList call per entry, so two source domains yield two entries at the
                    ' same positions.
                    For h = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(h)))

                    Next

                    'FunctionLimit 
                    With .FunctionLimit

                        ' For Print, Scan, PrintSend, Copy and FaxSend these copied booleans are
                        ' overwritten by the string-based block below. Only Box, ScanToUsb and
                        ' AddressManualInput keep the copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' FuctionLimit： 設定されているnObject は1 つのため１つ目(2つ目の設定Objectは無視）
                        With source.AuthMode.ServerSetting.FunctionLimit
                            'Print
                            If .EnablePrint2 = "Off" Then
                                ' The inner With refers to source, so dest is written through its
                                ' full path. Each of the five strings maps "Off" to False and any
                                ' other value, such as "BlackOnly" or "All", to True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            'PrintSend
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'Copy
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            'Scan
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            'FaxSend
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With
                End With

            End With

            'TrackMode
            With .TrackMode

                ' The track type is copied first and adjusted only when it is "UserSelect"; all
                ' other values reach V34 as they are.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then
                    ' V50 のUser Selectケースの判断は追跡ありを指定れているユーザがいるかどうか？
                    ' この部分はAppOption.BulkFunctionConvertUserSelect で、一括コンバートと
                    ' Log収集で分岐させています。
                    ' LOG収集の場合は、V50の中で Trak有の設定ユーザーが(存在すれば)、V34に受け渡す時
                    ' に変化させていますので、ここではTRackUseのケースを優先的に判断してください。

                    If IsNeedTrack = True Then
                        ' IsNeedTrack, taken from AppOption.BulkFunctionConvertUserSelect in
                        ' CConvertDevice, picks the V34 value: True gives
                        ' "OnWithUserAuthentication" and False gives "None".
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            'PublicUserSetting 
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied verbatim,
                ' including Password with its OverWritePassword flag.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType

                .Address = source.PublicUserSetting.Address

                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'TotalPrint 
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint 
                With .BwPrint
                    ' IsPrint here and in ColorPrint is overwritten further down from the print,
                    ' print-send and copy strings; IsLimitOn and Limit are kept as copied.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint 
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend 
                With .ColorSend
                    ' IsSend is likewise replaced below from the scan and fax send strings.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'FunctionLimit 
                With .FunctionLimit
                    ' As in the server FunctionLimit, the Print, Scan, PrintSend, Copy and FaxSend
                    ' booleans are recomputed below: "Off" gives False and anything else gives
                    ' True.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' V50はすでに複数の設定は実体ではなく、1つを使用して表現していますので、
                    ' 冗長部分のデータのコピーは不要
                    ' V50 → V34 への変換規則は単純に 2つの設定が存在するうち
                    ' 最初のCollection.Item(0)の値を採用する(SameTimingの例外have規則を適用しない）
                    With source.PublicUserSetting.FunctionLimit
                        'Print
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        'PrintSend
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        'Copy
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        'Scan
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        'FaxSend
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'Priont Send Copy いずれかの V50 の設定が "All" のとき V34設定では
                        'Print OK, ColorPrint TRUE
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' Any "All" among Print, PrintSend and Copy wins and turns on both
                            ' color and black-and-white printing. Only when none is "All" does a
                            ' "BlackOnly" give black-and-white only. For example, Print
                            ' "BlackOnly" with Copy "All" yields both True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                            'Priont Send Copy いずれかの V50 の設定が "BlackOnly" のとき
                            'Print OK, ColorPrint False
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            'Priont Send Copy 上以外 PrintBig NG, ColorPrint False 
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            ' Reached when none of the three strings is "All" or "BlackOnly", for
                            ' example when all are "Off".
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' SAN ON or Fax が offSAは無視
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            ' Color sending is turned off only when both scan and fax send are
                            ' "Off" or "BlackOnly". Any other value on either side turns it on,
                            ' for example Scan "All" with FaxSend "Off".
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With
            End With

        End With
        ' The returned object is the same one written through the ByRef dest, so the caller can
        ' use either.
        Return dest
    End Function
    ''' <summary>
    ''' ActiveDirectoryDomainInfo一覧設計情報変換処理
    ''' </summary>
    ''' <param name="source">V50版</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As N50.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

        ' Builds a new V34 entry on each call. Index, Entry and ActiveDirectoryDomain are copied
        ' unchanged, and no other field is set here.
        Dim dest As New DV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function

End Class
End Namespace
