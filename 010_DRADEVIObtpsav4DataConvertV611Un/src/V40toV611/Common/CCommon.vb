Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V40toV611.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag by name. A value not listed here falls through, and a VB function that
    ''' ends without Return gives the default value of the V611 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Add
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add

            Case CEnumDefine.EEditFlag.Cancel
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Cancel

            Case CEnumDefine.EEditFlag.Delete
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete

            Case CEnumDefine.EEditFlag.DeleteAdd
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DeleteAdd

            Case CEnumDefine.EEditFlag.DeleteAll
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DeleteAll

            Case CEnumDefine.EEditFlag.Modify
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modify

            Case CEnumDefine.EEditFlag.None
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
        End Select

    End Function


    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because VB compares Nothing equal to "".
    ''' Other text goes to CBool, which accepts True/False or a number (non-zero is True) and throws
    ''' InvalidCastException for anything else.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If (strParam = "") Then
            Return False
        End If

        Return CBool(strParam)
    End Function
End Class
End Namespace
