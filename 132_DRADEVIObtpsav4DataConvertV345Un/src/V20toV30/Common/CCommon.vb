' GetEditFlag ignores its V20 edit flag and returns Nothing. Visual Basic converts that to the V30
' enumeration's zero value, so every input yields the same result.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30.Common

    ''' <summary>
    ''' Common 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "[GetEditFlag]"
        ''' <summary>
        ''' get EditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject20.Device.Common.CEnumDefine.EEditFlag) As DataObject30.Device.Common.CEnumDefine.EEditFlag
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
