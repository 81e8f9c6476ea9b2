Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace v5211toV30.Common

    ''' <summary>
    ''' The "CCommon" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' The verifys is used to get edit flag value of objEditFlag parameter.
        ''' </summary>
        ''' <param name="objEditFlag">It is specified Edit flag as conversion source.</param>
        ''' <returns>The string value as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by name, not by numeric value, so differing enum numbering between
            ' the two models does not matter. A flag not listed runs no Return and yields the
            ' enum's default value of zero.
            Select Case objEditFlag
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

        End Function
    End Class
End Namespace
