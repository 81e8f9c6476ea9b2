Imports DRADEVIO.bt.psa.v4.DataConvertV23.Plugin.Utility.DataConverter

Namespace V345toV71.Common

    Public Class CCommon

#Region " Methods "

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">objEditFlag</param>
        ''' <returns>EditFlag</returns>
        ''' <remarks>EditFlag</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            ' Each known older edit flag maps to the newer flag of the same name. A value not
            ' listed falls through and leaves dest at the enum's zero value. A new member in the
            ' older enum therefore needs its own Case here.
            Dim dest As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Change
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Change

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Equivalence
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Equivalence

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Adding
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Adding

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ADuplication
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.ADuplication

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.BDuplication
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BDuplication

                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ABDuplication
                    dest = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.ABDuplication
            End Select
            Return dest
        End Function

#End Region

    End Class
End Namespace
