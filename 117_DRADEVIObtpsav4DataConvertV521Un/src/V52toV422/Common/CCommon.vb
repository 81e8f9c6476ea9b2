' Maps an edit flag to the same member of CEnumDefine.EEditFlag through an explicit Select Case,
' so only the seven listed states pass through by name.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V52toV422.Common
    ''' <summary>
    ''' 変換元CCommonクラスより、
    ''' 変換先CCommonクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' @Create 2011/02/15
    ''' @Update
    ''' </summary>
    ''' <remarks>
    ''' 変換元CCommonクラスより、
    ''' 変換先CCommonクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' </remarks>
    Public Class CCommon
        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>5.3に追加</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' This variable is left unassigned for any value the Select Case does not list, so
            ' such input returns the enum's zero value, which Visual Basic gives an unset enum,
            ' rather than the input itself. For example, Deleted returns Deleted, but an unlisted
            ' value returns whatever member equals zero.
            Dim objEdtFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    objEdtFlag = CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    objEdtFlag = CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    objEdtFlag = CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    objEdtFlag = CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    objEdtFlag = CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    objEdtFlag = CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    objEdtFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objEdtFlag
        End Function
    End Class

End Namespace
