' Converts data in both directions between the SDK structures and the device data objects for
' abbreviations, group abbreviations, program keys, scan admin settings, capability values and
' user boxes. The read methods (the FromSdk ones) either copy through
' CFromSdkConverter.CopyToDataObject or copy fields by hand, then set EditFlag. For address
' collections they lay the records into fixed slots numbered 1 to maxValue. The write methods (the
' ToSdk ones) copy through CToSdkConverter.CopyToSdkData and then overwrite zero or conflicting
' values with fixed defaults. The shared sizeCodeHash, built once by the shared constructor,
' serves both size code conversions, so a program key's size code is translated on read and
' translated back on write.
Option Strict On

Imports SDKConvert = DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DeviceData = DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace Converter
    ''' <summary>
    ''' アドレスコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressConverter

        ''' <summary>
        ''' Builds a dense abbreviation list from the device records: every number from 1 to
        ''' maxValue gets exactly one entry, either the device record or an empty placeholder. The
        ''' whole source is read into tmp before dest is cleared, so a bad record throws while dest
        ''' still holds its old contents.
        ''' </summary>
        Public Shared Sub SetToAbbrListFromSdk(ByVal source As ArrayList, ByRef dest As DeviceData.Address.CAbbrCollection _
                                               , ByVal maxValue As Integer)
            ' dest is ByRef, so a Nothing collection is replaced here and the new one reaches the
            ' caller.
            If dest Is Nothing Then
                dest = New DeviceData.Address.CAbbrCollection
            End If

            '一旦tmpにより大きいAbbr番号順にコレクションする
            Dim tmp As New Hashtable
            Dim count As Integer
            For count = 0 To source.Count - 1
                ' Every source element must be an SDK cAbbr; an element of any other type makes
                ' DirectCast throw.
                Dim sdkAbbr As SDKConvert.cAbbr = DirectCast(source(count), SDKConvert.cAbbr)
                Dim destAbbr As DeviceData.Address.CAbbr = New DeviceData.Address.CAbbr
                'CFromSdkConverterを使う
                destAbbr = DirectCast(CFromSdkConverter.CopyToDataObject(sdkAbbr, CObj(destAbbr)), DeviceData.Address.CAbbr)
                ' Every record that came back from the device is flagged Registered; only the
                ' empty slots filled below get NotRegistered.
                destAbbr.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
                ' The key is the numeric AbbrNo, so a duplicate number keeps the later record, and
                ' a non-numeric AbbrNo makes Convert.ToInt32 throw.
                tmp(Convert.ToInt32(destAbbr.AbbrNo)) = destAbbr
            Next

            'tmpからリストに戻す
            dest.Clear()
            ' Only slots 1 to maxValue are built, so records numbered 0, negative or above
            ' maxValue are dropped, and maxValue 0 gives an empty list. Example: numbers 2 and 5
            ' with maxValue 3 give slot 1 NotRegistered, slot 2 the device record and slot 3
            ' NotRegistered.
            For count = 1 To maxValue
                ' The Integer loop counter boxes to the same value as the Int32 keys stored above,
                ' so the lookup matches.
                If tmp.ContainsKey(count) Then
                    dest.Add(DirectCast(tmp(count), DeviceData.Address.CAbbr))
                Else
                    'アドレス帳未登録の場合
                    Dim destAbbr As DeviceData.Address.CAbbr = New DeviceData.Address.CAbbr
                    destAbbr.AbbrNo = count.ToString
                    destAbbr.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
                    dest.Add(destAbbr)
                End If
            Next


        End Sub


        ''' <summary>
        ''' Uses the same 1 to maxValue slot layout as the abbreviation list, but the fields are
        ''' copied by hand instead of through CFromSdkConverter.
        ''' </summary>
        Public Shared Sub SetToGroupListFromSdk(ByVal source As ArrayList, ByRef dest As DeviceData.Address.CGroupAbbrCollection _
                                                , ByVal maxValue As Integer)
            If dest Is Nothing Then
                dest = New DeviceData.Address.CGroupAbbrCollection
            End If

            '一旦tmpにより大きいAbbr番号順にコレクションする
            Dim tmp As New Hashtable
            Dim count As Integer
            For count = 0 To source.Count - 1
                Dim sdkGroupAbbr As SDKConvert.cGroupAbbr = DirectCast(source(count), SDKConvert.cGroupAbbr)
                Dim destGroupAbbr As New DeviceData.Address.CGroupAbbr
                destGroupAbbr.GroupAbbrNo = sdkGroupAbbr.GroupAbbrNo.ToString
                destGroupAbbr.Name = sdkGroupAbbr.Name
                ' SendGroup is stored as the SDK enum member's name, which UpdateToGroupAbbrToSdk
                ' parses back with Enum.Parse.
                destGroupAbbr.SendGroup = sdkGroupAbbr.SendGroup.ToString
                destGroupAbbr.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
                ' Member numbers are copied in order as text; the loop is bounded by the array
                ' length, so an empty array adds nothing.
                For n As Integer = 0 To (sdkGroupAbbr.AbbrNoList.AbbrNo.Length - 1)
                    destGroupAbbr.AbbrNoList.Add(sdkGroupAbbr.AbbrNoList.AbbrNo(n).ToString)
                Next
                ' As with abbreviations, a later record with the same group number overwrites an
                ' earlier one.
                tmp(Convert.ToInt32(destGroupAbbr.GroupAbbrNo)) = destGroupAbbr
            Next

            'tmpからリストに戻す
            dest.Clear()
            For count = 1 To maxValue
                If tmp.ContainsKey(count) Then
                    dest.Add(DirectCast(tmp(count), DeviceData.Address.CGroupAbbr))
                Else
                    'アドレス帳未登録の場合
                    Dim sdkGroupAbbr As New DeviceData.Address.CGroupAbbr
                    ' The placeholder for an unused group number carries only its number and the
                    ' NotRegistered flag.
                    sdkGroupAbbr.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
                    sdkGroupAbbr.GroupAbbrNo = count.ToString
                    dest.Add(sdkGroupAbbr)
                End If
            Next


        End Sub

        ''' <summary>
        ''' Program keys follow the same 1 to maxValue slot layout, keyed by KeyNo.
        ''' </summary>
        Public Shared Sub SetToProgramListFromSdk(ByVal source As ArrayList, ByRef dest As DeviceData.Address.CProgramKeyCollection _
                                               , ByVal maxValue As Integer)
            If dest Is Nothing Then
                dest = New DeviceData.Address.CProgramKeyCollection
            End If

            '一旦tmpにより大きいKey番号順にコレクションする
            Dim tmp As New Hashtable
            Dim count As Integer
            For count = 0 To source.Count - 1
                Dim sdkProgramKey As SDKConvert.cProgramKey = DirectCast(source(count), SDKConvert.cProgramKey)
                Dim destProgramKey As DeviceData.Address.CProgramKey = New DeviceData.Address.CProgramKey
                'CFromSdkConverterを使う
                destProgramKey = DirectCast(CFromSdkConverter.CopyToDataObject(sdkProgramKey, CObj(destProgramKey)), DeviceData.Address.CProgramKey)

                destProgramKey.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
				' After the generic copy, the size code is replaced by its PSDA spelling; for
				' example, Item11x15 becomes 11x15. Codes not in sizeCodeHash pass through
				' unchanged.
				destProgramKey.ScanConfiguration.OriginalSize.SizeCode = SizeCodeSdkToPSDA( sdkProgramKey.ScanConfiguration.OriginalSize.SizeCode.ToString )
                tmp(Convert.ToInt32(destProgramKey.KeyNo)) = destProgramKey
            Next

            'tmpからリストに戻す
            dest.Clear()
            For count = 1 To maxValue
                If tmp.ContainsKey(count) Then
                    dest.Add(DirectCast(tmp(count), DeviceData.Address.CProgramKey))
                Else
                    'アドレス帳未登録の場合
                    Dim destProgramKey As DeviceData.Address.CProgramKey = New DeviceData.Address.CProgramKey
                    destProgramKey.KeyNo = count.ToString
                    destProgramKey.EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
                    dest.Add(destProgramKey)
                End If
            Next


        End Sub

		''' <summary>
		''' Copies the three sub-configurations of a default scan job into an existing program key,
		''' so dest must not be Nothing. Its current sub-objects are passed in as copy targets, and
		''' the returned objects are assigned back.
		''' </summary>
		<System.CLSCompliant( False )> _
        Public Shared Sub SetToDefaultScanJobSettingFromSdk(ByRef source As SDKConvert.cScanJobInf _
                                    , ByRef dest As DeviceData.Address.CProgramKey)
            dest.JobCommonConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.JobCommonConfiguration, CObj(dest.JobCommonConfiguration)) _
                                    , DeviceData.Address.Parameter.CJobCommonConfiguration)
            dest.ScanConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.ScanConfiguration, CObj(dest.ScanConfiguration)) _
                        , DeviceData.Address.Parameter.CScanConfiguration)
            dest.SendConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.SendConfiguration, CObj(dest.SendConfiguration)) _
                        , DeviceData.Address.Parameter.CSendConfiguration)
        End Sub

		''' <summary>
		''' Works like the scan variant and additionally copies FaxConfiguration.
		''' </summary>
		<System.CLSCompliant( False )> _
        Public Shared Sub SetToDefaultFaxJobSettingFromSdk(ByRef source As SDKConvert.cFaxJobInf _
                                        , ByRef dest As DeviceData.Address.CProgramKey)
            dest.JobCommonConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.JobCommonConfiguration, CObj(dest.JobCommonConfiguration)) _
                                      , DeviceData.Address.Parameter.CJobCommonConfiguration)
            dest.ScanConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.ScanConfiguration, CObj(dest.ScanConfiguration)) _
                            , DeviceData.Address.Parameter.CScanConfiguration)
            dest.SendConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.SendConfiguration, CObj(dest.SendConfiguration)) _
                            , DeviceData.Address.Parameter.CSendConfiguration)
            dest.FaxConfiguration = DirectCast(CFromSdkConverter.CopyToDataObject(source.FaxConfiguration, CObj(dest.FaxConfiguration)) _
                            , DeviceData.Address.Parameter.CFaxConfiguration)

        End Sub

		''' <summary>
		''' The whole structure is copied first, and each entry list then gets an EditFlag derived
		''' from the copied values, so the flags reflect what the device returned.
		''' </summary>
		<System.CLSCompliant( False )> _
		Public Shared Sub SetToScanSettingFromSdk( ByVal source As SDKConvert.cScanPermanentInf, ByRef dest As DeviceData.AdminSetting.Permanent.CScan )
			dest = DirectCast( CFromSdkConverter.CopyToDataObject(source, CObj(dest)), DeviceData.AdminSetting.Permanent.CScan )

			'エディットフラグの設定
			Dim count As Integer
			'Subjectの設定
			For count = 0 To dest.SubjectSettingList.Count - 1
				' Subject and content entries use the device's IsEntry value to choose between
				' Registered and NotRegistered, unlike prefix and suffix, which are judged by
				' their text.
				If dest.SubjectSettingList( count ).IsEntry = True Then
					dest.SubjectSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
				Else
					dest.SubjectSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
				End If
			Next

			'Contentの設定
			For count = 0 To dest.ContentSettingList.Count - 1
				If dest.ContentSettingList( count ).IsEntry = True Then
					dest.ContentSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
				Else
					dest.ContentSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
				End If
			Next


			'Prefixの設定
			For count = 0 To dest.PrefixSettingList.Count - 1
				'値がとれていない場合はNewEntry,それ以外はSave
				If dest.PrefixSettingList( count ).Prefix Is Nothing OrElse "".Equals( dest.PrefixSettingList( count ).Prefix ) Then
					dest.PrefixSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
				Else
					dest.PrefixSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
				End If
			Next

			'Suffixの設定
			For count = 0 To dest.SuffixSettingList.Count - 1
				'値がとれていない場合はNewEntry,それ以外はSave
				If dest.SuffixSettingList( count ).Suffix Is Nothing OrElse "".Equals( dest.SuffixSettingList( count ).Suffix ) Then
					dest.SuffixSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.NotRegistered
				Else
					dest.SuffixSettingList( count ).EditFlag = DeviceData.Common.CEnumDefine.EEditFlag.Registered
				End If
			Next

		End Sub


		''' <summary>
		''' Writes only the Abbr and GroupAbbr capability values, each converted to text; dest and
		''' both of its configuration objects must already exist.
		''' </summary>
		<System.CLSCompliant( False )> _
        Public Shared Sub SetToAbbrConfigurationFromSdk(ByVal source As SDKConvert.cAbbrConfiguration, ByRef dest As DeviceData.CAddress)

            'アドレス帳仕様情報の取得
            dest.AbbrConfiguration.MaxValue = source.Abbr.MaxValue.ToString()
            dest.AbbrConfiguration.Support = source.Abbr.Support.ToString()
            dest.AbbrConfiguration.UserEdit = source.Abbr.UserEdit.ToString()
            dest.GroupAbbrConfiguration.MaxValue = source.GroupAbbr.MaxValue.ToString()
            dest.GroupAbbrConfiguration.Support = source.GroupAbbr.Support.ToString()
            dest.GroupAbbrConfiguration.UserEdit = source.GroupAbbr.UserEdit.ToString()

        End Sub

		<System.CLSCompliant( False )> _
        Public Shared Sub SetToCopyConfigurationFromSdk(ByVal source As SDKConvert.cCopyConfiguration, ByRef dest As DeviceData.Address.CCopyConfiguration)
            dest.MaxValue = Convert.ToString(source.MaxValue)
            dest.Support = Convert.ToString(source.Support)
        End Sub


		<System.CLSCompliant( False )> _
        Public Shared Sub SetToProgramKeyConfigurationFromSdk(ByVal source As SDKConvert.cProgramKeyConfiguration, ByRef dest As DeviceData.CAddress)
            dest.ProgramKeyConfiguration.MaxValue = source.ProgramKey.MaxValue.ToString
            dest.ProgramKeyConfiguration.Support = source.ProgramKey.Support.ToString
            dest.ProgramKeyConfiguration.UserEdit = source.ProgramKey.UserEdit.ToString
        End Sub
        ''' <summary>
        ''' CUserBoxListへ設定するためのコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetToUserBoxListFromSdk(ByVal source As ArrayList, ByRef dest As DeviceData.Box.CUserBoxList)
            If dest Is Nothing Then
                dest = New DeviceData.Box.CUserBoxList
            End If

            Dim tmp As Hashtable = New Hashtable

            ' Unlike the address lists, boxes are appended in source order with no slot filling
            ' and no EditFlag.
            dest.Clear()
            For count As Integer = 0 To source.Count - 1
                Dim sdkBox As SDKConvert.cUserBoxInf = DirectCast(source(count), SDKConvert.cUserBoxInf)
                Dim destBox As New DeviceData.Box.CBoxInfo
                destBox = DirectCast(CFromSdkConverter.CopyToDataObject(sdkBox, CObj(destBox)), DeviceData.Box.CBoxInfo)
                dest.Add(destBox)
            Next


        End Sub

		''' <summary>
		''' Write direction: the generic copy runs first, and the corrections below override
		''' whatever value the copy produced.
		''' </summary>
		<System.CLSCompliant( False )> _
        Public Shared Sub UpdateToAbbrToSdk(ByVal source As DeviceData.Address.CAbbr, ByRef dest As SDKConvert.cAbbr)

            dest = DirectCast(CToSdkConverter.CopyToSdkData(source, dest), SDKConvert.cAbbr)

            '(UIより不正な設定がきたらここで補正をかける)
            dest.SendConfiguration.TargetAddressType = SDKConvert.eTargetAddressType.AbbrNo
            'アドレスNoを設定
            dest.SendConfiguration.AddressInfo.AbbrNo = dest.AbbrNo

            ' A port number of 0 is replaced with 1 before the data is sent.
            If dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 0 Then
                dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 1
            End If

            ' When a positive box number is present, the box name is blanked, so a name is sent
            ' only with entries that have no box number.
            If dest.SendConfiguration.AddressInfo.BoxMode.BoxID > 0 Then
                dest.SendConfiguration.AddressInfo.BoxMode.Name = ""
            End If

		End Sub

		''' <summary>
		''' Fields are set one by one. GroupAbbrNo and each member number go through
		''' Convert.ToInt16, which throws on text that is not a number or lies outside the Int16
		''' range.
		''' </summary>
		<System.CLSCompliant( False )> _
        Public Shared Sub UpdateToGroupAbbrToSdk(ByVal source As DeviceData.Address.CGroupAbbr, ByRef dest As SDKConvert.cGroupAbbr)

            dest.GroupAbbrNo = Convert.ToInt16(source.GroupAbbrNo)
            dest.Name = source.Name
            ' Enum.Parse here is case-sensitive and throws for a name that is not a member of
            ' eAbbrSendGroup.
            dest.SendGroup = DirectCast([Enum].Parse(GetType(SDKConvert.eAbbrSendGroup), source.SendGroup), SDKConvert.eAbbrSendGroup)
            ' With a Nothing member list, dest.AbbrNoList is left as it was. With an empty list,
            ' ReDim to -1 yields a zero-length array and ArraySize becomes 0.
            If Not source.AbbrNoList Is Nothing Then
                ReDim dest.AbbrNoList.AbbrNo(source.AbbrNoList.Count - 1)
                dest.AbbrNoList.ArraySize = Convert.ToInt16(source.AbbrNoList.Count)
                Dim count As Integer
                For count = 0 To source.AbbrNoList.Count - 1
                    dest.AbbrNoList.AbbrNo(count) = Convert.ToInt16(source.AbbrNoList(count))
                Next

            End If

		End Sub


		<System.CLSCompliant( False )> _
        Public Shared Sub UpdateToProgramKeyToSdk(ByVal source As DeviceData.Address.CProgramKey, ByRef dest As SDKConvert.cProgramKey)
            ' The source's size code is switched to the SDK spelling only for the copy (for
            ' example, 11x15 becomes Item11x15). The Finally block restores the caller's value
            ' even when the copy throws.
            Dim psdaSizeCode As String = source.ScanConfiguration.OriginalSize.SizeCode
            source.ScanConfiguration.OriginalSize.SizeCode = SizeCodePSDAToSdk( psdaSizeCode )
            Try
                dest = DirectCast(CToSdkConverter.CopyToSdkData(source, dest), SDKConvert.cProgramKey)
            Finally
                source.ScanConfiguration.OriginalSize.SizeCode = psdaSizeCode
            End Try

            '(UIより不正な設定がきたらここで補正をかける)
            dest.SendConfiguration.TargetAddressType = SDKConvert.eTargetAddressType.AbbrNo

            ' Zero dimensions become 30. Below, zero address numbers, box ID, group number, zoom
            ' factors and port become 1 before the data goes to the device.
            If dest.ScanConfiguration.OriginalSize.Dimension.X = 0 Then
                dest.ScanConfiguration.OriginalSize.Dimension.X = 30
            End If
            If dest.ScanConfiguration.OriginalSize.Dimension.Y = 0 Then
                dest.ScanConfiguration.OriginalSize.Dimension.Y = 30
            End If

            ' This name check runs before a BoxID of 0 is raised to 1 below, so an entry that had
            ' BoxID 0 keeps its box name.
            If dest.SendConfiguration.AddressInfo.BoxMode.BoxID > 0 Then
                dest.SendConfiguration.AddressInfo.BoxMode.Name = ""
            End If

            If dest.SendConfiguration.AddressInfo.AbbrNo = 0 Then
                dest.SendConfiguration.AddressInfo.AbbrNo = 1
            End If
            If dest.SendConfiguration.AddressInfo.BoxMode.BoxID = 0 Then
                dest.SendConfiguration.AddressInfo.BoxMode.BoxID = 1
            End If
            If dest.SendConfiguration.AddressInfo.GroupAbbrNo = 0 Then
                dest.SendConfiguration.AddressInfo.GroupAbbrNo = 1
            End If

            If dest.ScanConfiguration.Zoom.XYZoom.X = 0 Then
                dest.ScanConfiguration.Zoom.XYZoom.X = 1
            End If
            If dest.ScanConfiguration.Zoom.XYZoom.Y = 0 Then
                dest.ScanConfiguration.Zoom.XYZoom.Y = 1
            End If
            If dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 0 Then
                dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 1
            End If

        End Sub

        ''' <summary>
        ''' Walks the public fields of an object. Any Int16, Int32 or Int64 field holding 0 is set
        ''' to 1, and fields whose type lies in the SDK struct namespace are visited recursively. A
        ''' Nothing target does nothing.
        ''' </summary>
        Private Shared Sub setNumericValueToOne(ByVal target As Object)
            'Deviceに値を設定する前に数値型の値が0だったら1に設定する

            If target Is Nothing Then
                Exit Sub
            End If
            Dim myType As Type = target.GetType()
            Dim myFields() As System.Reflection.FieldInfo = myType.GetFields()
            For count As Integer = 0 To myFields.Length - 1
                Dim myField As System.Reflection.FieldInfo = myFields(count)
                If isNumericType(myField.FieldType) Then
                    Dim tmpValue As Long = Convert.ToInt64(myField.GetValue(target))
                    If tmpValue = 0 Then
                        myField.SetValue(target, Convert.ToInt16(1))
                    End If
                ElseIf isStructType(myField.FieldType) Then
                    setNumericValueToOne(myField.GetValue(target))
                End If
            Next


        End Sub

        ''' <summary>
        ''' Only the three signed integer widths count as numeric here; other numeric types are left
        ''' alone.
        ''' </summary>
        Private Shared Function isNumericType(ByVal targetType As Type) As Boolean
            If targetType.Equals(GetType(Int32)) Then
                Return True
            ElseIf targetType.Equals(GetType(Int16)) Then
                Return True
            ElseIf targetType.Equals(GetType(Int64)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Enums are rejected before the namespace test, so enum fields in the SDK namespace are
        ''' not descended into.
        ''' </summary>
        Private Shared Function isStructType(ByVal targetType As Type) As Boolean
            If targetType Is Nothing Then
                Return False
            End If

            If targetType.IsEnum Then
                Return False
            End If

            If targetType.Namespace.Equals("DRADEVIO.OpenApiSDKv3.Outer.Struct") Then
                Return True
            End If
            Return False
        End Function

		''' <summary>
		''' A PanelLockTimeOut of 0 after the copy is replaced with 30.
		''' </summary>
		<System.CLSCompliant( False )> _
		Public Shared Sub UpdateToScanSettingToSdk( ByVal source As DeviceData.AdminSetting.Permanent.CScan _
								, ByRef dest As SDKConvert.cScanPermanentInf )
			dest = DirectCast( CToSdkConverter.CopyToSdkData( source, dest ), SDKConvert.cScanPermanentInf )

			'補正
			If dest.Function.RealTwainDefault.PanelLockTimeOut = 0 Then
				dest.Function.RealTwainDefault.PanelLockTimeOut = 30
			End If
		End Sub


		''' <summary>
		''' Shared table mapping SDK size code names (keys, with the Item prefix) to PSDA names
		''' (values). It is filled once by the shared constructor and read by both conversion
		''' functions.
		''' </summary>
		Shared sizeCodeHash As New Hashtable
		Shared Sub New()
			sizeCodeHash.Add( "Item11x15", "11x15" )
			sizeCodeHash.Add( "Item11x14", "11x14" )
			sizeCodeHash.Add( "Item8K_3", "8K_3" )
			sizeCodeHash.Add( "Item16K_3", "16K_3" )
			sizeCodeHash.Add( "Item9x13", "9x13" )
			sizeCodeHash.Add( "Item10x15", "10x15" )
			sizeCodeHash.Add( "Item13x18", "13x18" )
			sizeCodeHash.Add( "Item9_11", "9_11" )
			sizeCodeHash.Add( "Item324_460mm", "324_460mm" )
			sizeCodeHash.Add( "Item12_18inch", "12_18inch" )
		End Sub

		''' <summary>
		''' PSDA用の定型サイズコード名をドライバ用に変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function SizeCodePSDAToSdk( ByVal source As String ) As String
			' Nothing or empty input yields an empty string.
			If source Is Nothing OrElse source.Equals("") Then
				Return ""
			End If
			' The reverse lookup is a linear scan over the values that returns the matching key;
			' input with no match comes back unchanged.
			For Each key As String In sizeCodeHash.Keys
				If source.Equals( Convert.ToString(sizeCodeHash(key))) Then
					Return key
				End If
			Next
            Return source
        End Function

		''' <summary>
		''' ドライバ用定型サイズコード名をPSDA用に変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function SizeCodeSdkToPSDA( ByVal source As String ) As String
			If source Is Nothing OrElse source.Equals("") Then
				Return ""
            End If
            ' The forward lookup is by key; for example, Item9x13 gives 9x13. Unknown codes pass
            ' through unchanged.
            If sizeCodeHash.Contains(source) Then
                Return Convert.ToString(sizeCodeHash(source))
            End If
            Return source
        End Function
    End Class

End Namespace
