' Converts user-authentication records from the V512s data objects into their V612 counterparts.
' CreateCollection builds a new V612 list. MoveCollection instead writes converted items into
' existing edited slots of a V612 list. Both pass each record to ConvertItem, which rebuilds the
' user's setting through ConvertAuthUserSetting, copies card data, and rebuilds the counter block
' through ConvertTypeCounter and ConvertSizeCounter. Every method is Shared, and the class keeps
' no fields, so the only state is the objects passed in.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V512stoV612.UserAuth
Public Class CUser 

#Region " Constructor and Destructor "

#End Region

#Region " Const and Private Variable "

#End Region

#Region " Public Function "
    

    '***********************************************************
    'CreateCollection	: Supports the create list
    'return content		: Supports the create list
    '***********************************************************
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
        Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
        For Each Source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
            ' ConvertItem gets Nothing as its target, so each entry becomes a new V612 item in
            ' source order. A Nothing source entry is added as Nothing, because ConvertItem
            ' returns Nothing for it.
            retCollection.Add(ConvertItem(Source, Nothing, oAppOption))
        Next
        Return retCollection
    End Function

    '***********************************************************
    'MoveCollection	: Supports moving the list
    'return content		: Supports moving the list
    '***********************************************************
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection,
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection,
        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        
        Dim intIdx As Integer			'Index setting knowledge collection execution
        Dim arrIdx() As Integer = Nothing	'Index confirmation collection execution
        Dim intMax As Integer = 0			'Quantity index Collection installation
        Dim intARow As Integer = 0		'The number of index after copying a counter collection

        'Processing out of the edit object of out of the target list
        If intStartIndex < destList.Count Then
            ' Records the positions, from intStartIndex on, of target items flagged Appended or
            ' Modified. Items with any other flag jump to NextCount and are not recorded. Example:
            ' Count 5 and start 2, with index 2 Appended, index 3 some other flag and index 4
            ' Modified, gives arrIdx {2,4} and intMax 2.
            For intIdx = intStartIndex To destList.Count - 1
                'The processing object decision list
                Select Case destList(intIdx).EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                    Case Else
                        GoTo NextCount
                End Select

                'Enumerate the the number of rows to execute
                ReDim Preserve arrIdx(intMax)
                arrIdx(intMax) = intIdx
                intMax += 1
NextCount:
            Next intIdx

            'if there is a changes, execute character data replicating
            If intMax > 0 Then
                ' Pairs flagged source items with the recorded target slots in order: the n-th
                ' source item flagged Appended, Modified or Deleted is converted into the n-th
                ' recorded slot. Deleted counts here even though only Appended or Modified targets
                ' are recorded. Continuing the example, flagged sources A and B go into indexes 2
                ' and 4.
                For Each Source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo In sourceList

                    Select Case Source.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified,
                             DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Flagged source items beyond the number of collected rows are not
                            ' converted.
                            If intARow >= intMax Then Exit For
                            ' The existing target object is overwritten in place. Its
                            ' AuthUserSetting is replaced, and so is its AuthCounter when the
                            ' source has one; nothing is merged.
                            ConvertItem(Source, destList(arrIdx(intARow)), oAppOption)
                            intARow += 1
                    End Select
                Next
            End If
        End If

        ' Returns how many targets were overwritten. The result is 0 when intStartIndex is at or
        ' past the end of destList, or when no target is flagged Appended or Modified.
        Return intARow


    End Function

    '***********************************************************
    'ConvertItem	:  Supports processing 1 line 
    'return content	: Supports processing 1 line 
    '***********************************************************
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo,
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo,
        ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
        Dim ccc As CUserReferLicenceGroup

        'null return
        If source Is Nothing Then
            ' A Nothing source yields Nothing even when a target was supplied, and that target is
            ' left unchanged.
            Return Nothing
        End If

        'Create a return item
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
        End If

        'setting item

		With dest
			' Passing Nothing makes ConvertAuthUserSetting build a new setting, so any
			' AuthUserSetting already on dest is replaced. This must run before the card block,
			' which writes CardAuthData onto this new object.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If (Not source.UserAuthData Is Nothing) Then
                ' Writes into the UserAuthData object that dest already holds; no new one is
                ' created here.
                With .UserAuthData

                    'card authentication only
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '-----AuthCounter元----
            If (Not (source.AuthCounter Is Nothing)) Then
				' A new counter object replaces any existing one. When the source has no
				' AuthCounter, dest keeps its old counter and its reader-level and reader-group
				' settings, because those are handled inside this block too.
				.AuthCounter = New CAuthCounter

				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					' Each of the five counter lists is recreated and filled element by element in
					' source order, so a source list of 3 entries gives 3 new entries. The source
					' lists must not be Nothing, since their Count is read.
					Dim i As Integer = 0
					.TotalCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
					Next i

					.CopyCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
					Next i

					.PrintCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
					Next i

					.ScanFaxCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
					Next i

					' Size counters go through ConvertSizeCounter, which copies SizeCode instead
					' of CounterType.
					.TotalSizeCounterList = New CSizeCounterCollection
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
					    .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
					Next i

				End With

                '-----setting item----
                'UserReferLicence/UserReferLevel
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
				    ' These reader-level values are copied only when the source has an
				    ' AuthCounter.
				    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			    End With

			    'UserReferLicence/UserReferGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Appends twenty groups numbered "1" through "20" as strings rather than
                    ' copying the source's groups. The list is not cleared first.
                    For index = 1 To 20
                        ccc = New CUserReferLicenceGroup
                        ccc.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(ccc)
                    Next
                End With
			End If

            ' The edit flag is mapped through CCommon.GetEditFlag because the V512s and V612 flags
            ' are separate enum types. This and IsExecuteCounterClear run for every non-Nothing
            ' source, whichever branches above applied.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V512stoV612.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

        'Return content
        Return dest


    End Function

    '***********************************************************
    'ConvertAuthUserSetting	: Convert AuthUserSetting to item 1 of AuthUserSetting
    'return content			: Convert AuthUserSetting to item 1 of AuthUserSetting
    '***********************************************************
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
		'Create a return item
		If dest Is Nothing Then
			' dest is ByRef, so a caller's Nothing variable receives the new object; ConvertItem
			' passes a literal Nothing and uses only the return value. source is not checked and
			' must not be Nothing.
			dest = New CAuthUserSetting
		End If

        'no change 
        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID

            ' SynchronizedTrack follows TrackName: a name such as "T1" gives "On", while an empty
            ' or Nothing name gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            'FunctionLimit
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
				.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
				.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
				.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

				'  1)●	EnablePrint2 (更新)
				'    ①	UserAuthentication.json内の「FunctionLimit.IsEnablePrint」がFalseの場合、「Off」
				'    ②	当該ファイルの「FunctionLimit.IsEnablePrint」がTrueかつ、
				'       下記いずれかを満たす場合、「All」。＜v5.0.0.2＞
				'    　　・当該ファイルの「ColorPrint.IsPrint」がTrue
				'    ③  当該ファイルの「FunctionLimit.IsEnablePrint」がTrueかつ、
				'       ②に該当しない場合、
				'       「BlackOnly」。＜v5.0.0.2＞          
				If source.FunctionLimit.IsEnablePrint Then
					' Three outcomes when printing is enabled. ColorPrint.IsPrint gives "All" even
					' if BwPrint.IsPrint is False. Otherwise BwPrint.IsPrint gives "BlackOnly".
					' With both False the preset "Off" stays, so enabled printing can still map to
					' "Off".
					.EnablePrint2 = "Off"
					If source.ColorPrint.IsPrint Then
						.EnablePrint2 = "All"
					ElseIf source.BwPrint.IsPrint Then
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If


				'  2)●	EnablePrintSend2 (更新)
				'    ①	UserAuthentication.json内の「FunctionLimit.IsEnablePrintSend」がFalseの場合、
				'      「Off」
				'    ②	当該ファイルの「FunctionLimit.IsEnablePrintSend」がTrueかつ、
				'       下記いずれかを満たす場合、「All」。＜v5.0.0.2＞
				'    　  ・当該ファイルの「ColorPrint.IsPrint」がTrue
				'    ③  当該ファイルの「FunctionLimit.IsEnablePrintSend」がTrueかつ、
				'       ②に該当しない場合、「BlackOnly」。＜v5.0.0.2＞
				If source.FunctionLimit.IsEnablePrintSend Then
					' Same rule as EnablePrint2, driven by the same ColorPrint and BwPrint flags
					' rather than by any send flag.
					.EnablePrintSend2 = "Off"
					If source.ColorPrint.IsPrint Then
						.EnablePrintSend2 = "All"
					ElseIf source.BwPrint.IsPrint Then
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If


				'  3)●	EnableScan2 (更新)
				'    ①	UserAuthentication.json内の「FunctionLimit.IsEnableScan」がFalseの場合、「Off」
				'    ②	当該ファイルの「FunctionLimit.IsEnableScan」がTrueかつ、
				'       「ColorSend」がTrueの場合、「All」
				'    ③  当該ファイルの「FunctionLimit.IsEnableScan」がTrueかつ、
				'       ②に該当しない場合、「BlackOnly」
				If source.FunctionLimit.IsEnableScan Then	'<!!V5.2>
					' Unlike the print rules, enabled scanning never maps to "Off". Without
					' ColorSend.IsSend it becomes "BlackOnly", and BwPrint is not consulted.
					If source.ColorSend.IsSend Then	'<!!V5.2>
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If

				'---------       
				'  4)●	EnableCopy2 (更新)
				'    ①	UserAuthentication.json内の「FunctionLimit.IsEnableCopy」がFalseの場合、「Off」
				'    ②	当該ファイルの「FunctionLimit.IsEnableCopy」がTrueかつ、
				'       下記いずれかを満たす場合、「All」。＜v5.0.0.2＞
				'       ・当該ファイルの「ColorPrint.IsPrint」がTrue
				'    ③  当該ファイルの「FunctionLimit.IsEnableCopy」がTrueかつ、
				'       ②に該当しない場合、
				'       「BlackOnly」。＜v5.0.0.2＞          
				If source.FunctionLimit.IsEnableCopy Then
					' Copy follows the print rule, so enabled copying with neither
					' ColorPrint.IsPrint nor BwPrint.IsPrint stays "Off".
					.EnableCopy2 = "Off"
					If source.ColorPrint.IsPrint Then
						.EnableCopy2 = "All"
					ElseIf source.BwPrint.IsPrint Then
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If


				'  5)●	EnableFaxSend2 (更新)
				'    ①	UserAuthentication.json内の「FunctionLimit.IsEnableFaxSend」がFalseのとき、
				'    「Off」
				'    ②	当該ファイルの「FunctionLimit.IsEnableFaxSend」がTrueかつ、
				'       「ColorSend」がTrueのとき、「All」	'<!!V5.2>
				'	 ③  当該ファイルの「FunctionLimit.IsEnableFaxSend」がTrueかつ、	'<!!V5.2>
				'		②に該当しない場合、「BlackOnly」	'<!!V5.2>
				If source.FunctionLimit.IsEnableFaxSend Then	'<!!V5.2>
					' Fax follows the scan rule: ColorSend.IsSend alone decides between "All" and
					' "BlackOnly".
					If source.ColorSend.IsSend Then	'<!!V5.2>
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If

            End With
            'TotalPrint
            With .TotalPrint
				' The derived values above read the source's ColorPrint, BwPrint and ColorSend
				' directly. Copying these blocks afterwards therefore does not change them.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			'BwPrint
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn			'<v3.0.0.6 PSA/CHG>
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn        'V2.0.0.1 マスタチェンジした時に前の情報を引き継ぐように変更
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			'ColorSend
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			'UserBoxLimit
            With .BoxNumberLimit
                ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they are,
                ' without checking one against the other.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn        'V2.0.0.1 マスタチェンジした時に前の情報を引き継ぐように変更
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn            'V2.0.0.1 マスタチェンジした時に前の情報を引き継ぐように変更
                .LimitValue = source.BoxNumberLimit.LimitValue      'V2.0.0.1 マスタチェンジした時に前の情報を引き継ぐように変更
            End With
        End With

        '-----public item-----
        Return dest

    End Function

    '***********************************************************
    'ConvertTypeCounter : 「UserCounter」をコピーする
    'return content		: Supports merging the number setting of various counter
    '***********************************************************
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        'Create a return item
		If dest Is Nothing Then
			' With a target given, only CounterType and Count are overwritten on that object;
			' otherwise a new one is created. source must not be Nothing.
			dest = New CTypeCounter
        End If

		'-----public item element-----
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		'Return content
		Return dest

	End Function
	''' <summary>
	''' Size counterpart of ConvertTypeCounter: it copies SizeCode and Count onto dest, creating
	''' dest when it is Nothing. Since dest is ByRef, a caller's Nothing variable receives the new
	''' object.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
		'Create a return item
		If dest Is Nothing Then
			dest = New CSizeCounter
		End If

		'-----public item element-----
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		'Return content
		Return dest

	End Function

#End Region


End Class
End Namespace
