Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV401.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V345 edit flag to the V401 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V34.CEnumDefine.EEditFlag) As V40.CEnumDefine.EEditFlag

            Dim newEditFlag As V40.CEnumDefine.EEditFlag

            ' There is no Case Else, so a value not listed here returns the V401 enum's zero
            ' value.
            Select Case objEditFlag
                Case V34.CEnumDefine.EEditFlag.Add
                    newEditFlag = V40.CEnumDefine.EEditFlag.Add
                Case V34.CEnumDefine.EEditFlag.AddError
                    newEditFlag = V40.CEnumDefine.EEditFlag.AddError
                Case V34.CEnumDefine.EEditFlag.None
                    newEditFlag = V40.CEnumDefine.EEditFlag.None
                Case V34.CEnumDefine.EEditFlag.NotExist
                    newEditFlag = V40.CEnumDefine.EEditFlag.NotExist
                Case V34.CEnumDefine.EEditFlag.NotSend
                    newEditFlag = V40.CEnumDefine.EEditFlag.NotSend
                Case V34.CEnumDefine.EEditFlag.Update
                    newEditFlag = V40.CEnumDefine.EEditFlag.Update
                Case V34.CEnumDefine.EEditFlag.UpdateError
                    newEditFlag = V40.CEnumDefine.EEditFlag.UpdateError
            End Select

            Return newEditFlag

        End Function


    End Class

End Namespace
