' Holds shared helpers for the 5.0-to-5.1 conversion. GetEditFlag maps the edit-state enum between
' the two data-object versions member by member. ConvertFunctionLimitForMonochrom reduces a
' function-limit string to "All" or "Off".
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V51DataObj = DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V50tov51.Common
    Public Class CCommon
        ' ================================================================================
        ''' <summary>
        '''     EditFlag値を取得
        ''' </summary>
        ' ================================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObj.Device.Common.CEnumDefine.EEditFlag) As V51DataObj.Device.Common.CEnumDefine.EEditFlag
            Dim res As V51DataObj.Device.Common.CEnumDefine.EEditFlag

            ' The mapping goes by member name, not numeric value, so the two enums may number
            ' their members differently. A value not listed leaves res at its default, the zero
            ' value of the V51 enum.
            Select Case objEditFlag
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.Modified
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.Appended
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.Registered
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.OnError
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    res = V51DataObj.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return res
        End Function

        ' ================================================================================
        ''' <summary>
        '''     FunctionLimitMonochrみ属性値を変換
        ''' </summary>
        ' ================================================================================
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            ' Nothing becomes an empty string rather than "Off"; every other input ends as "All"
            ' or "Off".
            If source Is Nothing Then Return ""

            Select Case source
                Case "All"
                    '0==18767=[All(No Detect)]
                    Return source

                ' A black-only limit is widened: "BlackOnly" in gives "All" out.
                Case "BlackOnly"
                    '9==18758=[Black Only(No Detect)]
                    Return "All"

                Case "Off"
                    '17==18818=[Off(No Detect)]
                    Return source

                ' Any string other than the three listed falls back to "Off".
                Case Else
                    'Unknown値を丸める
                    Return "Off"

            End Select
        End Function

    End Class
End Namespace
