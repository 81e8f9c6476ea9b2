' Resets every item in three parallel address lists (abbreviation entries, group entries and
' program keys) that is in error or holds an entry, comparing each against a snapshot of current
' values. AllClear drives the three private routines, and each walks the edited collection while
' keeping a running index into the original collection of the same kind. Each item it resets goes
' back to defaults through SetDefault(False), and its EditFlag records whether that reset changes
' stored data. Items that are neither in error nor entries keep their data and flag. UpdateSmbData
' separately uppercases an SMB host name in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace Utility
''' -------------------------------------------------------------------------
''' <summary>
''' ADDRESS初期化Utility
''' </summary>
''' <remarks>
''' </remarks>
''' -------------------------------------------------------------------------
Public Class CAddressSetting
#Region "公開メソッド"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' ADDRESS情報初期化.
    ''' </summary>
    ''' <param name="objAddress">ADDRESS</param>
    ''' <param name="objOriginalAddress">ADDRESS(現在値)</param>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Sub AllClear(ByVal objAddress As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress, ByVal objOriginalAddress As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress)

        'アドレス帳
        AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)

        'グループ
        AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)

        'プログラムダイヤル
        AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)

    End Sub

#End Region

#Region "非公開メソッド"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' アドレス帳情報を初期化します。
    ''' </summary>
    ''' <param name="objAbbrCollection">アドレス帳</param>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------
    Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, ByVal objAbbrOriginalCollection As CAbbrCollection)
        ' For Each gives no position, so this counter pairs each item with the item at the same
        ' index in the original collection.
        Dim iIndex As Integer
        Dim objAbbr As DataObjectV41.Device.Address.CAbbr
        iIndex = 0
        For Each objAbbr In objAbbrCollection

            With objAbbr
                ' Error is tested before IsEntry, so an item that is both in error and an entry
                ' takes this branch.
                If .IsError() Then
                    '" XX " or " "
                    .SetDefault(False)

                    ' The flag depends on the original slot. If it held an entry, clearing changes
                    ' stored data, so the item is Modified. If it was empty, the item is marked
                    ' Registered.
                    If objAbbrOriginalCollection(iIndex).IsEntry() Then
                        '"XX" <-") or error'
                        .EditFlag = EEditFlag.Modified
                    Else
                        'Not ") or error'
                        .EditFlag = EEditFlag.Registered
                    End If
                ' Items that are neither in error nor entries fall through untouched, keeping both
                ' their data and their flag.
                ElseIf .IsEntry() Then
                    ' Entry '
                    .SetDefault(False)

                    ' After the reset, the prior flag decides the result. For example, an item
                    ' flagged Deleted becomes Registered, while one flagged Registered or anything
                    ' else becomes Modified.
                    Select Case .EditFlag
                        Case EEditFlag.Deleted
                            ' Newly entried line in previous operation and delete immediately'
                            .EditFlag = EEditFlag.Registered
                        Case Else
                            ' Accompany deleteion '
                            .EditFlag = EEditFlag.Modified
                    End Select
                End If
            End With

            ' The counter advances for every item, including untouched ones, so the pairing with
            ' the original collection stays aligned to the end.
            iIndex += 1
        Next
    End Sub

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' グループ情報を初期化します。
    ''' </summary>
    ''' <param name="objGroupAbbrCollection">グループアブリビエイションコレクション</param>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------
    Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)
        Dim iIndex As Integer
        Dim objGroupAbbr As DataObjectV41.Device.Address.CGroupAbbr

        iIndex = 0
        ' Same walk as AllClearAbbr, applied to group entries and their original collection.
        For Each objGroupAbbr In objGroupAbbrCollection

            With objGroupAbbr
                ' Error has priority over entry here as well.
                If .IsError() Then
                    ' "XX" or " " '
                    .SetDefault(False)

                    ' Uses the original group at the same position to choose between Modified and
                    ' Registered.
                    If objGroupAbbrOriginalCollection(iIndex).IsEntry() Then
                        ' "XX" <-") or error '
                        .EditFlag = EEditFlag.Modified
                    Else
                        '  Not ")" or error '
                        .EditFlag = EEditFlag.Registered
                    End If
                ElseIf .IsEntry() Then
                    ' Entry '
                    .SetDefault(False)

                    ' Deleted maps to Registered, and every other prior flag maps to Modified.
                    Select Case .EditFlag
                        Case EEditFlag.Deleted
                            ' Newly entried line in privious operaion and immediate delete '
                            .EditFlag = EEditFlag.Registered
                        Case Else
                            'Accompany delete'
                            .EditFlag = EEditFlag.Modified
                    End Select
                End If
            End With

            ' Advances on every pass so indices keep matching the original groups.
            iIndex += 1
        Next
    End Sub

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' プログラム情報を初期化します。
    ''' </summary>
    ''' <param name="objProgramKeyCollection">プログラムダイヤルコレクション</param>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------------------------
    Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)
        Dim iIndex As Integer
        Dim objProgramKey As DataObjectV41.Device.Address.CProgramKey

        iIndex = 0

        ' Same walk for program keys. IsError and IsEntry are called without parentheses below,
        ' which Visual Basic allows.
        For Each objProgramKey In objProgramKeyCollection

            With objProgramKey
                If .IsError Then
                    '  "XX" or " " '
                    .SetDefault(False)

                    ' If the original key at this position held an entry, the cleared key is
                    ' Modified, otherwise Registered.
                    If objProgramKeyOriginalCollection(iIndex).IsEntry Then
                        ' "XX" <-") or error '
                        .EditFlag = EEditFlag.Modified
                    Else
                        '  Not ")" or error '
                        .EditFlag = EEditFlag.Registered
                    End If
                ' Entry branch, reached only when the key is not in error.
                ElseIf .IsEntry Then
                    .SetDefault(False)

                    ' A key flagged Deleted before the reset becomes Registered, and any other
                    ' becomes Modified.
                    Select Case .EditFlag
                        Case EEditFlag.Deleted
                            'Newly entried line in privious operatio and delete imediatelly '
                            .EditFlag = EEditFlag.Registered
                        Case Else
                            'Accompany deletion '
                            .EditFlag = EEditFlag.Modified

                    End Select
                End If
            End With

            ' Counted for each key, reset or not, to stay in step with the original collection.
            iIndex += 1
        Next
    End Sub

#End Region
#Region "キャッシュによる更新処理"
    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Pluginの内部にSMBフォルダの情報を保存する。
    ''' </summary>
    ''' <param name="oAddressinfo"></param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Sub UpdateSmbData(ByVal oAddressinfo As CAddressInfo)
        ' Only Host is rewritten, in place on the passed object's SmbMode. Other SmbMode values
        ' are left as they are.
        oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
    End Sub

#End Region

End Class
End Namespace
