Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Namespace v5211tov512s.Common
Public Class CCommon


    ''' <summary>
    ''' 編集フラグ設定
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag


        Select Case objEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Before
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Before
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Create
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Create
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.CreateImage
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.CreateImage
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.UpdateImage
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.UpdateImage
            Case Else


        End Select


    End Function

End Class
End Namespace
