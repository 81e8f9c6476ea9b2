' Translates a V512s edit flag into the V67 edit flag of the same name.
Imports V67Common = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports V512sCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine

Namespace V512stoV67.Common

Public Class CCommon

    ''' <summary>
    ''' 編集フラグの取得
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

        ' Matching is by enum member, so the mapping holds even if the two enums assign different
        ' underlying numbers.
        Select Case objEditFlag

            Case V512sCommon.EEditFlag.Modified
                Return V67Common.EEditFlag.Modified
            Case V512sCommon.EEditFlag.Appended
                Return V67Common.EEditFlag.Appended
            Case V512sCommon.EEditFlag.Deleted
                Return V67Common.EEditFlag.Deleted
            Case V512sCommon.EEditFlag.Registered
                Return V67Common.EEditFlag.Registered
            Case V512sCommon.EEditFlag.NotRegistered
                Return V67Common.EEditFlag.NotRegistered
            Case V512sCommon.EEditFlag.OnError
                Return V67Common.EEditFlag.OnError
            Case V512sCommon.EEditFlag.OnErrorDuplicate
                Return V67Common.EEditFlag.OnErrorDuplicate
            ' A value outside the seven listed flags reaches no Return, so the function yields the
            ' V67 enum's default value, zero, rather than raising an error.
            Case Else

        End Select

    End Function

End Class
End Namespace
