' Clears address data kept on the device in place: abbreviated entries, group entries and program
' keys are reset with SetDefault(False), and each reset item gets an edit flag. Each of the three
' helpers walks one current collection and reads the matching original collection by a running
' index. Both collections must therefore be in the same order, and the original must be at least
' as long as the current one. UpdateSmbData separately rewrites the SMB host string.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace Utility
	Public Class CAddressSetting

#Region "AllClear"

		''' <summary>
		''' 「全てをクリア」アドレス
		''' </summary>
		Public Shared Sub AllClear(ByVal objAddress As DataObjectV34.Device.CAddress, ByVal objOriginalAddress As DataObjectV34.Device.CAddress)

            '短縮(user)
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)


            'グループ
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)


            'プログラム
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)

        End Sub

		''' <summary>
		''' An item with IsError set is always reset. Its flag comes from the original item at the
		''' same position: Modified if that item held an entry, otherwise Appended. An item without
		''' an error is reset only when IsEntry is set, and an empty one is left unchanged.
		''' </summary>
		Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As DataObjectV34.Device.Address.CAbbrCollection, ByVal objAbbrOriginalCollection As DataObjectV34.Device.Address.CAbbrCollection)

            ' The index keeps the original collection in step with the For Each over the current
            ' collection.
            Dim i As Integer = 0
			For Each objAbbr As DataObjectV34.Device.Address.CAbbr In objAbbrCollection
				With objAbbr
					If .IsError Then
						.SetDefault(False)
                        If objAbbrOriginalCollection(i).IsEntry Then
                            .EditFlag = EEditFlag.Modified
                        Else
                            .EditFlag = EEditFlag.Appended
                        End If
                    Else
						If .IsEntry Then
							.SetDefault(False)
							' A Deleted entry being cleared is flagged Appended, so a delete
							' followed by a clear becomes an append. Any other flag becomes
							' Modified.
							Select Case .EditFlag
								Case EEditFlag.Deleted
									.EditFlag = EEditFlag.Appended
								Case Else
									.EditFlag = EEditFlag.Modified
							End Select
						End If
					End If
				End With
                ' The index advances for every item, including unchanged ones, so it stays aligned
                ' with the original.
                i = i + 1
			Next

		End Sub

		''' <summary>
		''' Applies the same rules as AllClearAbbr to group entries, with the same alignment
		''' requirement between the two collections.
		''' </summary>
		Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As DataObjectV34.Device.Address.CGroupAbbrCollection)

            Dim i As Integer = 0
			For Each objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr In objGroupAbbrCollection
				With objGroupAbbr
					If .IsError Then
						.SetDefault(False)
                        If objGroupAbbrOriginalCollection(i).IsEntry Then
                            .EditFlag = EEditFlag.Modified
                        Else
                            .EditFlag = EEditFlag.Appended
                        End If
                    Else
						If .IsEntry Then
							.SetDefault(False)
							Select Case .EditFlag
								Case EEditFlag.Deleted
									.EditFlag = EEditFlag.Appended
								Case Else
									.EditFlag = EEditFlag.Modified
							End Select
						End If
					End If
				End With
                i = i + 1
			Next

		End Sub

		''' <summary>
		''' Applies the same rules as AllClearAbbr to program keys.
		''' </summary>
		Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As DataObjectV34.Device.Address.CProgramKeyCollection)

            Dim i As Integer = 0
			For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection

				With objProgramKey
					If .IsError Then
						.SetDefault(False)
                        If objProgramKeyOriginalCollection(i).IsEntry Then
                            .EditFlag = EEditFlag.Modified
                        Else
                            .EditFlag = EEditFlag.Appended
                        End If
                    Else
						If .IsEntry Then
							.SetDefault(False)
							Select Case .EditFlag
								Case EEditFlag.Deleted
									.EditFlag = EEditFlag.Appended
								Case Else
									.EditFlag = EEditFlag.Modified
							End Select
						End If
					End If
				End With
                i = i + 1
			Next

		End Sub

		''' <summary>
		''' Overwrites SmbMode.Host in place with the result of CStringUtil.ConvertToUpper.
		''' </summary>
		Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV34.Device.Address.Parameter.CAddressInfo)
			oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
		End Sub

#End Region

    End Class
End Namespace
