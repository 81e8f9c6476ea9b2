' Translates a V67 edit flag into the V42 flag of the same name; the item converters call it
' whenever they copy an item's EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V67toV42.Common

    ''' <summary>
    '''     共通処理(Commonオブジェクト)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        '''     編集情報変換処理
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集フラグ</returns>
        ''' <remarks>
        '''     用途：編集情報変換処理
        ''' </remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Each of the seven V67 members maps one-to-one by name, and there is no Case Else. A
            ' value outside these seven falls out of the Select, and the function then returns the
            ' default (zero) value of the V42 enum. A member added to either enum therefore needs
            ' a matching Case here to be carried over.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
