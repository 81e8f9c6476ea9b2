' Converts address-book data from the DataObjectV5211 model into the DataObjectV34 model, for
' CAbbr entries, CGroupAbbr entries and CProgramKey items. CAbbr has two routes. CreateCollection
' and MoveCollection copy fields one by one through ConvertItem and keep only items that pass
' IsEnableSendMode. The Convert overloads instead fill a defaulted V34 object through
' CTransferByReflection.Transfer. MoveCollection writes into an existing V34 collection rather
' than building a new one, reusing its entries flagged Modified or Appended. Every path ends by
' mapping EditFlag through Common.CCommon.GetEditFlag, since the two models use separate enum
' types, and all methods are Shared with no state kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address

Namespace v5211toV34.Address
	''' <summary>
	''' CAbbr コンバートクラス
	''' </summary>
	Public Class CAbbr
#Region "Method (public)"
		''' <summary>
		''' コレクションコンバートメソッド
		''' </summary>
		''' <param name="sourceList">変換元のコレクション</param>
		''' <returns>新規コレクション</returns>
		''' <remarks>
		''' 変換可能な場合のみ変換する
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As CAbbrCollection
			' Builds a new collection and leaves sourceList unchanged. Items whose send mode is
			' NotRegistered are dropped, so the result can be shorter than the source, and an
			' empty source gives an empty collection.
			Dim dest As New CAbbrCollection
			For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(source) Then
                    ' ConvertItem is called without dest, so each kept item becomes a fresh V34
                    ' object whose ReferLicence is reset to defaults rather than copied.
                    dest.Add(ConvertItem(source))
                End If
            Next
			Return dest
		End Function


        ''' <summary>
        ''' コレクションコンバートメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元長短コレクション</param>
        ''' <param name="destList">変換先長短コレクション</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>終了位置</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection,
         ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim destCnt As Integer = 0
            ' Holds the destination positions that may be overwritten, in ascending order. It
            ' stays Nothing when no entry qualifies, which is why it is read only after the
            ' iArrCnt check.
            Dim iArr() As Integer = Nothing
            Dim iArrCnt As Integer = 0
            Dim sourceItem As DataObjectV5211.Device.Address.CAbbr

            With destList
                ' Nothing is written unless intStartIndex is at or below Count - 1; for example
                ' with Count 5, a start of 5 or more returns 0.
                If intStartIndex <= .Count - 1 Then
                    '対象のインデックスを覚えておく
                    For i = intStartIndex To .Count - 1
                        ' Modified and Appended have empty branches and fall through to recording
                        ' the index, while any other flag skips the entry. Example: with Count 6,
                        ' start 2 and flags at positions 2 to 5 of Modified, Registered, Appended,
                        ' Modified, the result is iArr = {2, 4, 5} and iArrCnt = 3.
                        Select Case (.Item(i).EditFlag)
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ' Grows the array by one slot per match and keeps the positions already
                        ' recorded.
                        ReDim Preserve iArr(iArrCnt)
                        iArr(iArrCnt) = i
                        iArrCnt += 1
                    Next

                    ' With no recorded position nothing can be written, so sourceList is not
                    ' walked at all and 0 is returned.
                    If iArrCnt > 0 Then
                        ' Source order decides placement: the first eligible source item goes to
                        ' iArr(0), the next to iArr(1), and so on. With iArr = {2, 4, 5} and four
                        ' eligible source items, the first three fill positions 2, 4 and 5, and
                        ' the method returns 3.
                        For Each sourceItem In sourceList
                            Select Case (sourceItem.EditFlag)
                                ' Source items with any other EditFlag are skipped and use up no
                                ' destination slot.
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended

                                    If CAbbr.IsEnableSendMode(sourceItem) Then
                                        ' Passing the existing entry makes ConvertItem fill that
                                        ' object in place, because it only creates a new one when
                                        ' given Nothing. Once the recorded positions run out, the
                                        ' remaining items are not moved.
                                        If destCnt >= iArrCnt Then Exit For
                                        ' Besides the copied fields, ConvertItem replaces the
                                        ' entry's EditFlag with the mapped source flag and resets
                                        ' its ReferLicence. Properties it does not set keep the
                                        ' entry's old values.
                                        CAbbr.ConvertItem(sourceItem, .Item(iArr(destCnt)))
                                        destCnt += 1
                                    End If

                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns how many entries were overwritten, from 0 up to iArrCnt, not an index into
            ' destList.
            Return destCnt
        End Function

        ''' <summary>
        ''' SendModeが対象かどうかのチェック
        ''' </summary>
        ''' <param name="source">Sourceのアイテム</param>
        ''' <returns>True/False</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode is NotRegistered. Every other send mode,
            ' including values this method does not name, counts as enabled.
            Select Case source.WhatIsMySendMode
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

#End Region
#Region "Method (private)"
		''' <summary>
		''' 個別コンバートメソッド
		''' </summary>
		''' <param name="source">変換元のオブジェクト</param>
		''' <param name="dest">変換先のオブジェクト(defaultはnull)</param>
		''' <returns>変換後のオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr,
        Optional ByRef dest As DataObjectV34.Device.Address.CAbbr = Nothing) As DataObjectV34.Device.Address.CAbbr

            ' When dest is passed, it is filled in place and the same reference is returned. The
            ' nested objects reached through With below, such as SendConfiguration and
            ' FaxConfiguration, are not created here, so they must already exist on dest.
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.Address.CAbbr
            End If
			
			With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is not taken from source; it is always replaced by a new default
                ' object, even when an existing dest is reused.
                .ReferLicence = New DataObjectV34.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()
                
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
                        ' The settings of every address mode are copied, not only the one that
                        ' SendMode selects, so the V34 object carries the same values for the
                        ' unselected modes as the source.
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
                            ' Equals is called on the source Line value, so that value must not be
                            ' Nothing. For "Line3" or "Line4", the nested CommLine value is set to
                            ' "None" while Line keeps the copied text. Any other line leaves
                            ' CommLine untouched.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                    OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then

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
                                ' The V5211 resolution flags are strings, and ChengeBoolean turns
                                ' each one into the matching V34 Boolean.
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
                ' Set last, after all nested copies; GetEditFlag maps the V5211 flag onto the V34
                ' enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

			Return dest
		End Function
		
		''' <summary>
		''' Nothing or "" gives False, because the VB = operator treats Nothing as an empty string.
		''' Other text goes through CBool, so "True" or "1" give True and "False" or "0" give False.
		''' Text that CBool cannot read raises InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

#End Region

        ''' <summary>
        ''' コレクションコンバートメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>新規コレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As CAbbrCollection
            ' Unlike CreateCollection, keeps every item whatever its send mode. Each item is
            ' converted through reflection, so which fields are copied depends on
            ' CTransferByReflection rather than on the field list in ConvertItem.
            Dim dest As New CAbbrCollection
            For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' 個別コンバートメソッド
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr
            Dim dest As New DataObjectV34.Device.Address.CAbbr
            ' Defaults are set before the transfer so that properties the transfer does not write
            ' keep their default values.
            dest.SetDefault(True)
            ' dest is handed to Transfer as Object, but dest itself is returned, so only changes
            ' made to that same instance reach the caller.
            Dim destObj As Object = dest
            CTransferByReflection.Transfer(source, destObj)

            ' Assigned after the transfer so that the mapped value from GetEditFlag is what
            ' remains, whatever the transfer wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
	
	''' <summary>
	''' Groupアドレス帳用コンバータクラス
	''' </summary>
    Public Class CGroupAbbr
#Region "Method (public)"
		''' <summary>
		''' コレクションコンバートメソッド
		''' </summary>
		''' <param name="sourceList">変換元のコレクション</param>
		''' <returns>新規コレクション</returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
			' Converts every item in source order, with no send-mode filter; an empty source gives
			' an empty collection.
			Dim dest As New CGroupAbbrCollection
			For Each source As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
				dest.Add(Convert(source))
			Next
			Return dest
		End Function

        ''' <summary>
        ''' 個別コンバートメソッド
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV34.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV34.Device.Address.CGroupAbbr
            ' Only GroupAbbrNo, Name, SendGroup, AbbrNoList, Model and EditFlag are set below. All
            ' other properties keep the values that SetDefault(True) gave them.
            dest.SetDefault(True)
			
			With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' A new list is built and filled entry by entry, so the result does not share the
                ' source's list. Order and duplicates are kept, and an empty source list gives an
                ' empty list.
                .AbbrNoList = New DataObjectV34.Device.Address.Parameter.CAbbrNoList
                For Each AbbrNo As String In source.AbbrNoList
                    .AbbrNoList.Add(AbbrNo)
                Next

                .Model = source.Model
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
#End Region
    End Class
	
	''' <summary>
	''' ProgramKey用コンバータクラス
	''' </summary>
	Public Class CProgramKey
#Region "Method (public)"
		''' <summary>
		''' コレクションコンバートメソッド
		''' </summary>
		''' <param name="sourceList">変換元のコレクション</param>
		''' <returns>新規コレクション</returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
			Dim dest As New CProgramKeyCollection
			For Each source As DataObjectV5211.Device.Address.CProgramKey In sourceList
				dest.Add(Convert(source))
			Next
			Return dest
		End Function

        ''' <summary>
        ''' 個別コンバートメソッド
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV34.Device.Address.CProgramKey
            Dim destObj As Object
            Dim dest As New DataObjectV34.Device.Address.CProgramKey
            ' Same order as CAbbr.Convert: defaults first, then the reflection transfer, then
            ' EditFlag, so the mapped flag overrides anything the transfer wrote.
            dest.SetDefault(True)

            destObj = dest
            CTransferByReflection.Transfer(source, destObj)

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
    End Class
End Namespace
