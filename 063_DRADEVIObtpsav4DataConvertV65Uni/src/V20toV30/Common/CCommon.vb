Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV30.Common
''' <summary>
''' Class, which execute common task about transfer
''' </summary>
''' <remarks></remarks>
Public Class CCommon


    ''' <summary>
    ''' Convert 'edit flag' to V30 version
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        ' Every input value, named or not, yields the default V30 flag value. Nothing from the
        ' source flag is carried over.
        Select Case objEditFlag
            Case Else
                Dim objTemp As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
                Return objTemp
        End Select
    End Function


End Class
End Namespace
