' Maps each edit-state flag of the DataObjectV5211 enumeration to the same-named member of the
' DataObjectV512s enumeration, so converted records keep their edit status.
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


        ' Members are matched by name, not by numeric value, so the two enumerations may number
        ' their members differently without changing the result. Seven members are mapped
        ' explicitly: Modified, Appended, Deleted, Registered, NotRegistered, OnError and
        ' OnErrorDuplicate.
        Select Case objEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else


        End Select


    End Function

End Class
End Namespace
