' Shared helpers for V23-to-V67 conversion: one maps the edit-state enum between the two models,
' and one turns a settings string into a Boolean. Neither keeps state.
Imports DRADEVIO.BIZHUB.PRODUCTDAHC.Plugin
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV67.UserAuth

Namespace V23toV67.Common

    Public Class CCommon
#Region "Public constructor"

        ''' <summary>
        ''' Maps each of the seven named V23 edit flags to the V67 member of the same name. Any
        ''' other V23 value, including an undefined number, falls to Case Else and yields New
        ''' EEditFlag, which is the V67 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return New bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            End Select

        End Function

        '2011/11/04 項目23追加
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bStatus As Boolean
            ' The VB = operator treats Nothing as equal to an empty string, so both Nothing and an
            ' empty string give False here without reaching CBool.
            If strParam = "" Then
                bStatus = False
            Else
                ' CBool accepts True or False in any letter case, and numeric strings. For
                ' example, "1" gives True and "0" gives False, while other text such as "yes"
                ' throws InvalidCastException to the caller.
                bStatus = CBool(strParam)
            End If
            Return bStatus
        End Function
        '2011/11/04 項目23追加

#End Region

    End Class
End Namespace
