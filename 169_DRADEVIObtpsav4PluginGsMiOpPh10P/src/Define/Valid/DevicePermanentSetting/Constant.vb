Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed

Namespace Define.Valid.DevicePermanentSetting

''' <summary>Operation Panel Permanent Setting Network Fax Valid クラス</summary>
Public Class NetworkFax
    Inherits CommonCheck

    ''' <summary>Operation Panel Permanent Setting Network Fax Valid</summary>
    ''' <param name="objCheckObject">DeviceSetting Permanent Network Fax Permanent Infクラス</param>
    ''' <param name="objDefObject">Operation Panel Permanent Setting Network Fax クラス</param>
    ''' <returns>Valid結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CNetworkFax) As Boolean
        ' エラーカウント初期化
        ErrorLists.Clear()

        ' =====================================================
        ' NetworkFax Begin
        ' =====================================================
        With objCheckObject

            ' -----------------------------------------------------
            ' Network Fax Report Begin
            ' -----------------------------------------------------
            With .Report

                ' Network Fax Error
                If Not chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) Then
                    ' Every item is checked even after a mismatch, so ErrorLists ends up holding
                    ' all differing items in the order they were checked, not just the first.
                    setErrorItem(NETWORK_FAX.Report_NetworkFaxError)
                End If

            End With
            ' -----------------------------------------------------
            ' Network Fax Report End
            ' -----------------------------------------------------

            ' -----------------------------------------------------
            ' Network Fax Setting Begin
            ' -----------------------------------------------------
            With .NetworkFaxSetting

                ' Network Fax Setting Type
                If Not chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type) Then
                    ' The device side's TypeInfo is compared with the definition's Type. The two
                    ' sides use different property names, e.g. AdapterIPAddress against IpAddress
                    ' below.
                    setErrorItem(NETWORK_FAX.NetworkFaxSetting_Type)
                End If

                ' -----------------------------------------------------
                ' SipFax IPアドレス
                ' -----------------------------------------------------
                ' SipFax Chekc Begin
                With .SipFax


                    ' Network Fax Setting SipFax IpAddress
                If Not chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress) Then
                    setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                End If

                    ' Network Fax Setting SipFax PortNo
                    If Not chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo) Then
                        setErrorItem(NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                    End If
                    ' ==============================
                    ' SipFax Check End
                    ' ==============================
                End With

                ' Network Fax Setting CompressMono
                If Not chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono) Then
                    setErrorItem(NETWORK_FAX.NetworkFaxSetting_CompressMono)
                End If

            End With
            ' -----------------------------------------------------
            ' Network Fax Setting End
            ' -----------------------------------------------------
        End With
        ' =====================================================
        ' NetworkFax End
        ' =====================================================

        ' エラーカウントが１件でもある場合は、NGを返す
        If ErrorLists.Count > 0 Then
            ' ErrorLists is a shared member and is cleared at the start of every Valids call.
            ' Callers must read the errors before running another check.
            Return False
        End If

        Return True

    End Function

End Class


''' <summary>Operation Panel Permanent Setting Power Valid クラス</summary>
Public Class Power
    Inherits CommonCheck

    ''' <summary>Operation Panel Permanent Setting Power Valid</summary>
    ''' <param name="objCheckObject">DeviceSetting Permanent Power Permanent Infクラス</param>
    ''' <param name="objDefObject">Operation Panel Permanent Setting Power Permanent Infクラス</param>
    ''' <returns>Valid結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CPower, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CPower) As Boolean
        ' エラーカウント初期化
        ErrorLists.Clear()

        ' -----------------------------------------------------
        ' Power Begin
        ' -----------------------------------------------------
        With objCheckObject

            ' -----------------------------------------------------
            ' Low Power Begin
            ' -----------------------------------------------------
            With .LowPower

                ' Power Low Power Value
                If Not chkDefineItem(.Value, objDefObject.LowPower.Value) Then
                    ' POWER is written out in full because Visual Basic names are not
                    ' case-sensitive. Inside class Power, a bare POWER would resolve to this
                    ' class, not to the constant set.
                    setErrorItem(Define.Constant.Fixed.POWER.LowPower_Value)
                End If

            End With
            ' -----------------------------------------------------
            ' Low Power End
            ' -----------------------------------------------------

            ' -----------------------------------------------------
            ' Sleep Mode Begin
            ' -----------------------------------------------------
            With .SleepMode

                ' Power Sleep Mode Enable
                If Not chkDefineItem(.Enable, objDefObject.SleepMode.Enable) Then
                    setErrorItem(Define.Constant.Fixed.POWER.SleepMode_Enable)
                End If

                ' Power Sleep Mode Value
                If Not chkDefineItem(.Value, objDefObject.SleepMode.Value) Then
                    setErrorItem(Define.Constant.Fixed.POWER.SleepMode_Value)
                End If

            End With
            ' -----------------------------------------------------
            ' Sleep Mode End
            ' -----------------------------------------------------

            ' SavePowerKey
            If Not chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) Then
                setErrorItem(Define.Constant.Fixed.POWER.SavePowerKey)
            End If

        End With
        ' -----------------------------------------------------
        ' Power End
        ' -----------------------------------------------------


        ' エラーカウントが１件でもある場合は、NGを返す
        If ErrorLists.Count > 0 Then
            Return False
        End If

        Return True

    End Function

End Class

''' <summary>Operation Panel Refer Licence Valid クラス</summary>
Public Class ReferLicence
    Inherits CommonCheck

    ''' <summary>Operation Panel Refer Licence Valid</summary>
    ''' <param name="objCheckObject">DeviceSetting Refer Licence Setting クラス</param>
    ''' <param name="objDefObject">Operation Panel Permanent Setting Refer Licence クラス</param>
    ''' <returns>Valid結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CReferLicence) As Boolean
        ' エラーカウント初期化
        ErrorLists.Clear()

        Dim intCntUsbMemory As Integer

        With objCheckObject

            ' Refer Licence GroupList
            If .ReferLicenceGroupList Is Nothing Then
                ' NULL の場合アレイサイズが０であること
                If Not chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize) Then
                    ' A missing list counts as empty. It passes only when the defined ArraySize is
                    ' "0", and no element checks run.
                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                End If
            Else
                ' アレイサイズ
                If Not chkDefineItem(.ReferLicenceGroupList.Count.ToString, objDefObject.ReferLicenceGroupList.ArraySize) Then
                    ' Sizes are compared as text, e.g. a list of 3 groups gives "3". On a size
                    ' mismatch only this one error is recorded and no element is checked, so
                    ' element errors never come from a count difference.
                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                Else
                    For intCntUsbMemory = 0 To .ReferLicenceGroupList.Count - 1
                        ' Every element is compared against the same single ReferLicenceGroup
                        ' definition, whatever its position in the list.
                        With .ReferLicenceGroupList(intCntUsbMemory)

                            ' Refer Licence Group Refer Group No
                            If Not chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) Then
                                ' 配列位置を格納
                                ErrorArrayPoint = intCntUsbMemory
                                ' ErrorArrayPoint is assigned just before each setErrorItem call
                                ' so the error is stored with this element's zero-based index.
                                ' Keep this order for all three items.
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                            End If

                            ' Refer Licence Group Refer Group Name
                            If Not chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) Then
                                ' 配列位置を格納
                                ErrorArrayPoint = intCntUsbMemory
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                            End If

                            ' Refer Licence Group Refer Possible Level
                            If Not chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) Then
                                ' 配列位置を格納
                                ErrorArrayPoint = intCntUsbMemory
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                            End If

                        End With
                    Next
                End If
            End If

        End With

        ' エラーカウントが１件でもある場合は、NGを返す
        If ErrorLists.Count > 0 Then
            Return False
        End If

        Return True

    End Function

End Class

End Namespace
