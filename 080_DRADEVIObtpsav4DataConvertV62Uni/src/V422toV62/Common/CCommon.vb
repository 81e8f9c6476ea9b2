Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports v422_common = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine


Namespace V422toV62.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V422 edit flag to the V62 flag of the same name. A member added to either enum
        ''' needs its own Case here to be carried over.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v422_common.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v422_common.EEditFlag.Insert
                    Return CEnumDefine.EEditFlag.Insert
                Case v422_common.EEditFlag.Normal
                    Return CEnumDefine.EEditFlag.Normal
                Case v422_common.EEditFlag.Update
                    Return CEnumDefine.EEditFlag.Update
                Case v422_common.EEditFlag.Password
                    Return CEnumDefine.EEditFlag.Password
                Case v422_common.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case v422_common.EEditFlag.TrayName
                    Return CEnumDefine.EEditFlag.TrayName
                Case v422_common.EEditFlag.InsertOnTouchPanel
                    Return CEnumDefine.EEditFlag.InsertOnTouchPanel
                Case Else
            End Select

            'ELSED:このパスには入らない
        End Function

    End Class
End Namespace
