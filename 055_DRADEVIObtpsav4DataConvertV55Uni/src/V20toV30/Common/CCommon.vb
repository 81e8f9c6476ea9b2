Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V20toV30.Common
    ''' <summary>
    ''' Takes a V20 edit flag and returns the V30 edit flag enum type.
    ''' </summary>
    Public Class CCommon

#Region "Common.GetEditFlag"

        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     This function read the operation flag return a flag.
        ''' </summary>
        ''' <param name="objEditFlag">[in] Common.objEditFlag</param>
        ''' <returns>
        '''      <c>[Common.EditFlag or nothing]</c>Create/Update/Delete Flag.
        ''' </returns>
        ''' -----------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return Nothing

        End Function

#End Region

    End Class
End Namespace
