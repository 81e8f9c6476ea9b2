Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV512s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each listed flag to the same member. A value outside these cases falls through and
        ''' returns the enum's default, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Update
                    Return CEnumDefine.EEditFlag.Update
                Case CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.CheckOnly
                    Return CEnumDefine.EEditFlag.CheckOnly
                Case CEnumDefine.EEditFlag.ReadOnly
                    Return CEnumDefine.EEditFlag.ReadOnly
                Case CEnumDefine.EEditFlag.Syncrhonize
                    Return CEnumDefine.EEditFlag.Syncrhonize
            End Select
        End Function
    End Class
End Namespace
