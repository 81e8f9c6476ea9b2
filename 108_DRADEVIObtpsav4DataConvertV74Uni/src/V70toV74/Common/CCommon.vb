' Maps a V70 edit flag to the V74 edit flag of the same name, so records keep their edit state
' through conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V70toV74.Common
Public Class CCommon
    ''' <summary>
    ''' EEditFlag変換
    ''' </summary>
    ''' <param name="objEditFlag">入力値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
        Dim Ret As Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven known flags maps one to one, for example Deleted to Deleted.
        Select Case objEditFlag
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' A value that matches none of the cases reaches here with Ret never assigned, so the
        ' result is the V74 enum's default zero value.
        Return Ret
    End Function

End Class
End Namespace
