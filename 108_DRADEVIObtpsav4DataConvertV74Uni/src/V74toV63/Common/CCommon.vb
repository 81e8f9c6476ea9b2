Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V74toV63.Common
    ''' <summary>
    ''' Maps enum values between the V74 and V63 device settings formats.
    ''' </summary>
    Public Class CCommon

        '
        '
        '   基本コード:ボタン制限
        '
        '
        ''' <summary>
        ''' Get ButtonSetattribute
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            Dim eEditFlagValue As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' Each V74 edit flag maps to the V63 member of the same name. A value with no matching
            ' case leaves eEditFlagValue at the V63 enum's default, which is zero.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return eEditFlagValue
        End Function

        'bizHubはv74での値を持っていると有るが、V63以下だと"ALL"がないため、
        '
        'If user selects Black only for 7000s V2 series, please translate All and BlackOnly to All .
        'If user select AllColor for 7000s V2 series, bizhub which print stop function (Ex. Bit). print bla
        'If user select AllColor for 7000s V2 series, bizhub which don’t print stop function, print color.
        '
        'というこ事なので
        'OffならばOffを返し、
        'それ以外はAppOption.BulkFunctionConvertTrueIsColorの値により、Allか BlackOnlyを返す
        ''' <summary>
        ''' AppOP.BulkFunctionConvertTrueIsColor=Trueはカラーデバイス
        ''' AppOP.BulkFunctionConvertTrueIsColor=falseはモノクロデバイス
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV74toV63forPrint(source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Only the exact, case-sensitive string "Off" is passed through. Any other value,
            ' including Nothing or "off", becomes "All" or "BlackOnly".
            If "Off".Equals(source) Then
                Return "Off"
            End If
            ' The result depends on the app option, not on the source value. For example,
            ' "BlackOnly" becomes "All" when BulkFunctionConvertTrueIsColor is True, and
            ' "AllColor" becomes "BlackOnly" when it is False.
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End Function

    End Class
End Namespace
