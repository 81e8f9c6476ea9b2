#Region "using"

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag


#End Region

Namespace V74toV30.Common

    ''' <summary>
    ''' V30へのデータコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "V30へのデータコンバート"

#Region "機器操作"

#Region "共通"

        ''' <summary>
        ''' 編集状態区分を変換
        ''' </summary>
        ''' <param name="objEditFlag">編集状態区分列挙定数</param>
        ''' <returns>編集状態区分列挙定数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            ' Each V74 edit flag maps to the V30 member of the same name. A value outside these
            ' seven cases falls through the Select, and the function returns the default value of
            ' the V30 enum without raising an error.
            Select Case objEditFlag

                Case NewMode
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NewMode

                Case NoSel
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoSel

                Case KeepMode
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.KeepMode

                Case EditMode
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditMode

                Case DeleteMode
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DeleteMode

                Case EditOverWrite
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditOverWrite

                Case DeleteOverWrite
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DeleteOverWrite

            End Select

        End Function

#End Region

#End Region

#End Region

    End Class

End Namespace
