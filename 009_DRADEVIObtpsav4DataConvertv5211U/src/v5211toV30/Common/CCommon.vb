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
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Bypass
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Bypass
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DummyEntry
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DummyEntry
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoEntry
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoEntry
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.AddPublic
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddPublic

            End Select

        End Function
    End Class
End Namespace
