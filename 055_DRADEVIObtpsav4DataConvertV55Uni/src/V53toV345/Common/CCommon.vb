' Translates an edit flag value of the V53 data objects into the value of the same name in the
' V345 enumeration.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV345.Common
    Public Class CCommon
#Region "EEditFlagをコンバートする"
        ''' ========================================================================
        ''' <summary>
        ''' EEditFlagをコンバートする
        ''' </summary>
        ''' <param name="objEditFlag">コンバート対象の編集フラグ</param>
        ''' <returns>コンバートした後の編集フラグ</returns>
        ''' <remarks></remarks>
        ''' ========================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps by name, not by number, so the result does not
            ' depend on how the two enumerations number their members. A value outside these seven
            ' leaves the function without a Return, so Visual Basic returns the enumeration's
            ' default value, zero.
            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

    End Class
End Namespace
