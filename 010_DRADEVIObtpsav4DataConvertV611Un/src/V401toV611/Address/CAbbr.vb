' Converts address-book data from the V401 device objects into the V611 device objects. It handles
' three kinds of entry: single-address entries, group entries and program keys. Single-address
' entries can take two routes. CreateCollection and MoveCollection filter entries through
' IsEnableSendMode and then call ConvertItem, which copies the fields one by one. The Convert
' overloads instead start from SetDefault(True) defaults and copy the fields by reflection. Every
' route finishes by mapping EditFlag through CCommon.GetEditFlag. MoveCollection needs a
' destination list that already holds entries, and it overwrites them in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports Unity611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports USA610 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports USAADD = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports UsaParam = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V401toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.FaxInfo.Parameter
Namespace V401toV611.Address
    ''' <summary>
    ''' Holds only Shared functions and keeps no state, so each call depends only on its arguments.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Convert CAbbrCollection List Object.
        ''' </summary>
        ''' <param name="sourceList">Source to be converted.</param>
        ''' <returns>A CAbbrCollection object that converted.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As USAADD.CAbbrCollection) As CAbbrCollection
            ' Entries for which IsEnableSendMode returns False are dropped, so the result can be
            ' shorter than the source. An empty source gives an empty collection.
            Dim destList As New CAbbrCollection()
            For Each objSrc As USAADD.CAbbr In sourceList
                'Dam Serverを宛先履歴から取り除く。
                If IsEnableSendMode(objSrc) Then
                    ' Passing Nothing makes ConvertItem build a fresh destination object for each
                    ' entry.
                    destList.Add(ConvertItem(objSrc, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Move CAbbrCollection List Object.
        ''' </summary>
        ''' <param name="sourceList">Source to be converted.</param> 
        ''' <param name="destList">Target to be moved.</param>
        ''' <param name="intStartIndex">Index in the target list to start moving at.</param>
        ''' <returns>The count of moved objects.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As USAADD.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' intEdit counts the destination slots recorded for rewriting, and intMoveLineCount
            ' counts how many of those slots have been filled from the source.
            Dim intCount As Integer
            Dim arrEditColums() As Integer = Nothing
            Dim intEdit As Integer = 0
            Dim intMoveLineCount As Integer = 0

            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned or
                ' written and 0 is returned.
                If intStartIndex < .Count Then

                    For intCount = intStartIndex To .Count - 1

#Region "[LQ-239]変更有線のみコピー対策"
                        'Commonの最初で全データをコピーしているため追加、変更以外は処理をスキップ
                        Select Case .Item(intCount).EditFlag
                            ' Appended and Modified have empty bodies, so they fall out of the
                            ' Select and get recorded below. Any other flag, such as Deleted or
                            ' unchanged, skips the slot.
                            Case Unity611.Common.CEnumDefine.EEditFlag.Appended
                            Case Unity611.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
#End Region

                        ' The array grows by one for each recorded slot and keeps destination
                        ' indices in ascending order. For example, with intStartIndex 2 and flags
                        ' Modified, unchanged, Appended and Deleted at 2 to 5, it ends as {2, 4}
                        ' with intEdit 2.
                        ReDim Preserve arrEditColums(intEdit) '変換が必要なデータのインデックス
                        arrEditColums(intEdit) = intCount
                        intEdit += 1
                    Next
                    ' The source is scanned only when at least one slot was recorded.
                    If intEdit > 0 Then
                        For Each objSrc As USAADD.CAbbr In sourceList
                            Select Case objSrc.EditFlag
                                ' Source entries flagged Deleted also qualify here, even though
                                ' Deleted destination slots were skipped above. A Deleted source
                                ' can therefore fill an Appended or Modified slot.
                                Case USA610.Common.CEnumDefine.EEditFlag.Appended, _
                                     USA610.Common.CEnumDefine.EEditFlag.Deleted, _
                                     USA610.Common.CEnumDefine.EEditFlag.Modified

                                    'Dam Serverを宛先履歴から取り除く。
                                    If intMoveLineCount < intEdit AndAlso IsEnableSendMode(objSrc) Then
                                        ' Pairing is by position only: the nth qualifying source
                                        ' entry is written into the nth recorded slot. Qualifying
                                        ' source entries beyond the slots are not written.
                                        ConvertItem(objSrc, .Item(arrEditColums(intMoveLineCount)))
                                        ' The slot already holds an object, so ConvertItem fills
                                        ' that object rather than creating a new one. Only the
                                        ' slot advances, so the next qualifying source goes to the
                                        ' next recorded index.
                                        intMoveLineCount += 1
                                    End If

                                Case Else
                            End Select
                        Next
                    End If
                End If

            End With
            ' The result is at most intEdit. With slots {2, 4} and one qualifying source, 1 is
            ' returned and slot 4 keeps its earlier contents.
            Return intMoveLineCount
        End Function

        ''' <summary>
        ''' Dam Serverを演算リストから取り除く
        ''' </summary>
        ''' <param name="source">The CAbbr Object to be checked.</param> 
        ''' <returns>True if the send mode is enabled.</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As USAADD.CAbbr) As Boolean
            ' Only NotRegistered returns False. The listed fax and WebDav modes and Case Else all
            ' return True, so every other send mode, including unlisted ones, is kept.
            Select Case source.WhatIsMySendMode()
                Case USA610.Common.CEnumDefine.SendModeType.NotRegistered, _
                     USA610.Common.CEnumDefine.SendModeType.NotRegistered, _
                     USA610.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case USA610.Common.CEnumDefine.SendModeType.Fax, _
                     USA610.Common.CEnumDefine.SendModeType.Ifax, _
                     USA610.Common.CEnumDefine.SendModeType.IpAddressFax, _
                     USA610.Common.CEnumDefine.SendModeType.SipFax, _
                     USA610.Common.CEnumDefine.SendModeType.WebDav
                    ' 2015.10.5 追加：IP-FAX対応
                    Return True
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert CAbbr Object.
        ''' </summary>
        ''' <param name="source">The CAbbr Object to be converted.</param> 
        ''' <param name="dest">The CAbbr Object that converted.</param>
        ''' <returns>CAbbr Object.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As USAADD.CAbbr, ByRef dest As Unity611.Address.CAbbr) As Unity611.Address.CAbbr

            ' 新しいオブジェクトの作成
            If dest Is Nothing Then dest = New Unity611.Address.CAbbr

            ' Most fields are copied one to one. When dest is reused, any property not assigned in
            ' this function keeps its previous value. Because dest is ByRef, a new object created
            ' above is also handed back to the caller's variable.
            dest.AbbrNo = source.AbbrNo
            dest.Name = source.Name
            dest.SearchKey = source.SearchKey
            dest.IsWellUse = source.IsWellUse
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced on every call. UseReferLicence is always "Level" and
            ' ReferGroupNo always "0" whatever the source holds, and only ReferPossibleLevel comes
            ' from the source.
            dest.ReferLicence = New Unity611.Address.Parameter.CReferLicence
            dest.ReferLicence.UseReferLicence = "Level"
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.ReferGroupNo = "0"


#Region "CSendConfiguration"
            ' Unlike ReferLicence, SendConfiguration and its nested objects are written in place,
            ' not recreated. They must already exist on dest, or the assignments throw a
            ' NullReferenceException.
            With dest.SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
#Region "CNotificationMode"
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
#Region "CEmailMode"
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
#End Region
                End With
#End Region
#Region "CEmailInfo"
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
#End Region
                .TargetAddressType = source.SendConfiguration.TargetAddressType
#Region "CAddressInfo"
                With .AddressInfo

                    ' SendMode is copied as-is. Every mode block below is copied whichever mode is
                    ' selected, so settings for unselected modes carry over too.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

#Region "Email"
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
#End Region
#Region "FtpServerMode"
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
#End Region
#Region "Smb"
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                    End With
#End Region
#Region "Box"
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
#End Region
#Region "Fax"
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
#End Region
#Region "Ifax"
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
#End Region
#Region "Sipfax"
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
#End Region
#Region "IP-FAX" ' 追加：IP-FAX対応
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
#End Region
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
#Region "1.0 WebDav設定値"
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address

                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
#End Region

#Region "1.0 S/Mime設定値"
                    ' CertSize is copied separately from CertData and is not recomputed from it,
                    ' so the pair stays exactly as it was in the source.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo

                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType

                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
#End Region

                End With
#End Region
            End With
#End Region

#Region "1.0 FAX 設定値"
            ' The fax settings are also written into the nested objects dest already has. Every
            ' value except the Ifax resolution flags is copied directly.
            With dest.FaxConfiguration

#Region "CNetworkFaxMode"
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
#End Region

#Region "CFaxCommonMode"
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
#Region "CCommLine"
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
#End Region
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
#Region "CInOutSide"
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
#End Region
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
#End Region

#Region "CFaxSendMode"
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
#Region "CTimer"
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
#Region "CTimeAccessValue"
                        'Hourデータの変換を行わない
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
#End Region
                    End With
#End Region
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
#End Region

#Region "CIfaxCapability"
                With .IfaxMode
#Region "CCapability"
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
#Region "CResolutionCapability"
                        With .ResolutionCapability
                            ' The source holds these resolution values as strings and the
                            ' destination holds Booleans, so each one goes through ChengeBoolean.
                            ' An empty string becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
#End Region
#Region "CPaperCapability"
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
#End Region
#Region "CCompression"
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
#End Region
                    End With
#End Region
                End With
#End Region
            End With
#End Region

#Region "EditFlag"
            ' EditFlagの変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
#End Region

            ' The returned object is the same one the ByRef dest now refers to. EditFlag is set
            ' last, after every other field.
            Return dest
        End Function
        ''' <summary>
        ''' An empty string gives False, and Nothing also compares equal to "" in Visual Basic. Any
        ''' other text goes through the Boolean conversion: "True" gives True, "0" gives False and
        ''' "5" gives True, while text such as "yes" throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnParam As Boolean = False
            If strParam = "" Then
                blnParam = False
            Else
                blnParam = CType(strParam, Boolean)
            End If
            Return blnParam
        End Function

#Region "##03 Rel7.0"

        ''' <summary>
        ''' 任意のCollectionをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As USAADD.CAbbrCollection) As CAbbrCollection
            '変換後オブジェクトの作成
            Dim convertList As New CAbbrCollection

            ' リスト内の全ての情報をコンバート
            For Each objAbbr As USAADD.CAbbr In sourceList
                '３．２．１．データの追加
                convertList.Add(Convert(objAbbr))
            Next objAbbr

            ' Unlike CreateCollection, this applies no send-mode filter. There is one output entry
            ' for each source entry, in source order.
            Return convertList
        End Function

        ''' <summary>
        ''' 任意のデータをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As USAADD.CAbbr) As Unity611.Address.CAbbr
            ' CAbbrオブジェクト作成処理
            Dim convertItem As New Unity611.Address.CAbbr
            '初期値の設定
            convertItem.SetDefault(True)
            ' SetDefault(True) runs first, so any property Transfer does not write keeps its
            ' default. EditFlag is assigned after Transfer, so the mapped value wins over anything
            ' Transfer copied.
            CTransferByReflection.Transfer(source, CObj(convertItem))
            ' EditFlagの変換
            convertItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' コンバートして戻す
            Return convertItem

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Converts group entries. It starts from defaults and then copies each field explicitly,
    ''' without reflection.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 任意のCollectionをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As USAADD.CGroupAbbrCollection) As CGroupAbbrCollection
            '変換後オブジェクトの作成
            Dim convertList As New CGroupAbbrCollection

            ' リスト内の全ての情報をコンバート
            For Each objGroupAbbr As USAADD.CGroupAbbr In sourceList
                '３．２．１．データの追加
                convertList.Add(Convert(objGroupAbbr))
            Next objGroupAbbr

            ' One output entry for each source entry, in order, with no filtering. An empty source
            ' gives an empty collection.
            Return convertList
        End Function

        ''' <summary>
        ''' 任意のデータをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As USAADD.CGroupAbbr) As Unity611.Address.CGroupAbbr
            ' CGroupAbbrオブジェクト作成処理
            Dim convertItem As New Unity611.Address.CGroupAbbr
            '初期値の設定
            convertItem.SetDefault(True)
            ' These explicit assignments overwrite the defaults set just above.
            convertItem.GroupAbbrNo = source.GroupAbbrNo
            convertItem.Name = source.Name
            convertItem.SendGroup = source.SendGroup
            ' A new list is created and filled one value at a time, so the destination never
            ' shares the source's list. Order and duplicates are kept.
            convertItem.AbbrNoList = New Unity611.Address.Parameter.CAbbrNoList
            For Each objAbbrNo As String In source.AbbrNoList
                convertItem.AbbrNoList.Add(objAbbrNo)
            Next objAbbrNo
            convertItem.Model = source.Model
            ' Unlike CAbbr.ConvertItem, this writes into the ReferLicence the new item already
            ' has, so it must not be Nothing after SetDefault. All three values come from the
            ' source, including UseReferLicence, which CAbbr.ConvertItem instead fixes to "Level".
            convertItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            convertItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            convertItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlagの変換
            convertItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' コンバートして戻す
            Return convertItem

        End Function
    End Class

    ''' <summary>
    ''' Converts program keys the same way as CAbbr.Convert: defaults first, then a reflection copy,
    ''' then the EditFlag mapping.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' 任意のCollectionをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As USAADD.CProgramKeyCollection) As CProgramKeyCollection
            '変換後オブジェクトの作成
            Dim convertList As New CProgramKeyCollection

            ' リスト内の全ての情報をコンバート
            For Each objProgramKey As USAADD.CProgramKey In sourceList
                '３．２．１．データの追加
                convertList.Add(Convert(objProgramKey))
            Next objProgramKey

            ' The collection form converts every entry, in order, with no filtering.
            Return convertList
        End Function

        ''' <summary>
        ''' 任意のデータをコンバートする場合の入り口関数
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As USAADD.CProgramKey) As Unity611.Address.CProgramKey
            ' CProgramKeyオブジェクト作成処理
            Dim convertItem As New Unity611.Address.CProgramKey
            '初期値の設定
            convertItem.SetDefault(True)
            'Rel8.0 文字列トランスファー型へ
            CTransferByReflection.Transfer(source, CObj(convertItem))
            ' EditFlagの変換
            convertItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' コンバートして戻す
            Return convertItem

        End Function
    End Class

End Namespace
