Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device

Namespace Utility
Public Class CAddressSetting

    ''' <summary>
    ''' Clears speed dials, groups and programs of the edited address book, each against its saved
    ''' original.
    ''' </summary>
    Public Shared Sub AllClear(ByVal objAddress As CAddress, ByVal objOriginalAddress As CAddress)
        AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
        AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
        AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
    End Sub

    Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, _
                  ByVal objAbbrOriginalCollection As CAbbrCollection)
        Dim count As Integer = 0
        For Each objAbbr As CAbbr In objAbbrCollection

            ' Errors are checked first and judged by whether the original was registered, not the
            ' edited entry; entries neither in error nor registered keep their flag.
            If objAbbr.IsError() Then
                'Missing fields exist.
                objAbbr.SetDefault(False)
                ' The original is looked up by the current entry's position, so both collections
                ' must hold the same entries in the same order, and the original must have at
                ' least as many.
                If objAbbrOriginalCollection(count).IsEntry() Then
                    'Registered items are revised at a failing time
                    objAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Update
                Else
                    'Do not make it the target of registration
                    'although it has failed in verification, when the information that is not registered was inputted.
                    objAbbr.EditFlag = Common.CEnumDefine.EEditFlag.None
                End If
            ElseIf objAbbr.IsEntry Then
                'Items that the missing item does not exist and were registered and changed are disabled.
                objAbbr.SetDefault(False)
                ' An entry still flagged Insert becomes None once cleared, so it is not sent; any
                ' other flag becomes Update so the cleared entry is written.
                Select Case objAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Insert
                        objAbbr.EditFlag = Common.CEnumDefine.EEditFlag.None
                    Case Else
                        objAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Update
                End Select
            End If
            ' Advanced for every entry, including untouched ones, so the position stays paired
            ' with the original.
            count = count + 1
        Next
    End Sub

    Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                  ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)
        Dim count As Integer = 0
        For Each objGroupAbbr As CGroupAbbr In objGroupAbbrCollection

            If objGroupAbbr.IsError() Then
                'Missing fields exist.
                objGroupAbbr.SetDefault(False)
                ' Groups are paired with their originals by position, as speed dials are.
                If objGroupAbbrOriginalCollection(count).IsEntry() Then
                    'Registered items are revised at a failing time
                    objGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Update
                Else
                    'Do not make it the target of registration
                    'although it has failed in verification, when the information that is not registered was inputted.
                    objGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.None
                End If
            ElseIf objGroupAbbr.IsEntry Then
                'Items that the missing item does not exist and were registered and changed are disabled.
                objGroupAbbr.SetDefault(False)
                Select Case objGroupAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Insert
                        objGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.None
                    Case Else
                        objGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Update
                End Select
            End If
            count = count + 1
        Next
    End Sub

    Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                  ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)
        Dim count As Integer = 0
        For Each objProgramKey As CProgramKey In objProgramKeyCollection

            If objProgramKey.IsError() Then
                'Missing fields exist.
                objProgramKey.SetDefault(False)
                ' Programs are paired with their originals by position, as speed dials are.
                If objProgramKeyOriginalCollection(count).IsEntry() Then
                    'Registered items are revised at a failing time
                    objProgramKey.EditFlag = Common.CEnumDefine.EEditFlag.Update
                Else
                    'Do not make it the target of registration
                    'although it has failed in verification, when the information that is not registered was inputted.
                    objProgramKey.EditFlag = Common.CEnumDefine.EEditFlag.None
                End If
            ElseIf objProgramKey.IsEntry Then
                'Items that the missing item does not exist and were registered and changed are disabled.
                objProgramKey.SetDefault(False)
                Select Case objProgramKey.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Insert
                        objProgramKey.EditFlag = Common.CEnumDefine.EEditFlag.None
                    Case Else
                        objProgramKey.EditFlag = Common.CEnumDefine.EEditFlag.Update
                End Select
            End If
            count = count + 1
        Next
    End Sub

    'Convert input value to the uppercase character
    Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV716.Device.Address.Parameter.CAddressInfo)

        ' The shared-folder host name is kept in upper case.
        oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)

    End Sub
End Class
End Namespace
