Imports DRADEVIO.BT.PSA.v4.DataObjectV53.Device
Imports DRADEVIO.BT.PSA.v3.DataObjectV30.Device

Namespace V30toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlagをセット
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 edit flag maps to the V53 member of the same name. A value outside these
            ' cases matches nothing and the function returns the enum's zero value.
            Select Case objEditFlag

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modify

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ColorConTypeChange
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ColorConTypeChange

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Method
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Method

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoMethod
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NoMethod

            End Select
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB compares Nothing equal to
        ''' "". Any other text goes through CBool, so "True", "False" or numeric text convert, and
        ''' anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Select Case strParam
                Case ""
                    Return False
                Case Else
                    Return CBool(strParam)
            End Select
        End Function
    End Class

End Namespace
