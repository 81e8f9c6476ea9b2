' Translates a V422 edit-state flag into the V613 flag of the same name through a Select Case with
' one arm per flag.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Namespace V422toV613.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態(EEditFlag)の変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Device.Common.CEnumDefine.EEditFlag) As V613.Device.Common.CEnumDefine.EEditFlag
            ' Declared without a value, so it holds the default of the V613 enum. It is returned
            ' only when objEditFlag matches none of the seven cases below.
            Dim enumEditFlag As V613.Device.Common.CEnumDefine.EEditFlag
            ' Each case maps by member name, not by underlying number. For example, V422 Deleted
            ' returns V613 Deleted whatever integer each enum gives it.
            Select Case objEditFlag
                Case V422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V422.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V422.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the listed members, such as an integer cast to the
            ' V422 enum. The result is then the V613 enum's default value rather than an error.
            Return enumEditFlag

        End Function
    End Class
End Namespace
