Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace V23toV401.Common


Public Class CCommon


    ''' <summary>
    ''' Maps each V23 edit flag to the V401 flag of the same name. There is no Case Else, so an
    ''' unlisted value falls through and returns the enum's zero value instead of raising an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        Select Case (objEditFlag)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add)
                Return CEnumDefine.EEditFlag.Add
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete)
                Return CEnumDefine.EEditFlag.Delete
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modify)
                Return CEnumDefine.EEditFlag.Modify
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Download)
                Return CEnumDefine.EEditFlag.Download
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DownUp)
                Return CEnumDefine.EEditFlag.DownUp
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Upload)
                Return CEnumDefine.EEditFlag.Upload
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.[ReadOnly])
                Return CEnumDefine.EEditFlag.[ReadOnly]
        End Select
    End Function

    ''' <summary>
    ''' Empty or Nothing gives False. Any other text goes to CBool, so "True", "False" or a number
    ''' converts, and anything else throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return (CBool(strParam))
        End If
    End Function

End Class


End Namespace
