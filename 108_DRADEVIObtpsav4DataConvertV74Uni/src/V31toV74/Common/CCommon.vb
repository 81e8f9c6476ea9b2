' Translates V31 values into their V74 forms for the converter classes. GetEditFlag maps edit-flag
' enum members, and ChengeBoolean turns V31 string flags into Boolean values, with an empty string
' giving False.
Namespace V31toV74.Common

    ''' <summary>
    ''' 共通処理を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集済みフラグを取得します。
        ''' </summary>
        ''' <param name="objEditFlag">元編集済みフラグ</param>
        ''' <returns>編集済みフラグ</returns>
        ''' <remarks></remarks>

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' The first matching Case wins, so Appended yields Added, and Deleted,
            ' OnErrorDuplicate, Modified and Registered keep their names. A value matched by no
            ' Case leaves the function without a Return, so the caller gets the default value of
            ' the V74 enum.
            Select Case CType(objEditFlag, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag)
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered _
                    : Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotApplicable
                Case Else
            End Select
        End Function


        ''' <summary>
        ''' true/false
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ChengeBoolean = False
            ' In VB a Nothing string compares equal to "", so both Nothing and "" give False
            ' without calling CBool.
            If ("" = strParam) Then
            Else
                ' CBool accepts "True" or "False" in any case, and numeric text such as "0"
                ' (False) or "1" (True); any other text raises InvalidCastException.
                ChengeBoolean = CBool(strParam)
            End If
        End Function


    End Class
End Namespace
