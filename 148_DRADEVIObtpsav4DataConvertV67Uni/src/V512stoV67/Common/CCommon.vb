Imports V67Common = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports V512sCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine

Namespace V512stoV67.Common

''' <summary>
''' Maps edit flags between the V512s and V67 enums.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' 編集フラグの取得
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

        ' Members are matched by name, not by numeric value, so the two enums may number their
        ' members differently.
        Select Case objEditFlag

            Case V512sCommon.EEditFlag.Change
                Return V67Common.EEditFlag.Change

            Case V512sCommon.EEditFlag.UnEdit
                Return V67Common.EEditFlag.UnEdit

            Case V512sCommon.EEditFlag.Create
                Return V67Common.EEditFlag.Create

            Case V512sCommon.EEditFlag.Delete
                Return V67Common.EEditFlag.Delete

            Case V512sCommon.EEditFlag.Control
                Return V67Common.EEditFlag.Control

            Case V512sCommon.EEditFlag.UpdateParam
                Return V67Common.EEditFlag.UpdateParam

            Case V512sCommon.EEditFlag.UnEditDB
                Return V67Common.EEditFlag.UnEditDB

            ' Any other value falls through without a Return, so the function gives the V67 enum's
            ' default zero value.
            Case Else

        End Select

    End Function

End Class
End Namespace
