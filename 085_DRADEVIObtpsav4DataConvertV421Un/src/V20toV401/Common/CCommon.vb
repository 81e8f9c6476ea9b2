Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.Common

    ''' <summary>
    ''' Groups helpers for the 2.0 to 4.01 converters in this namespace. Each helper takes a 2.0
    ''' enum value and returns the matching 4.01 enum type.
    ''' </summary>
    Public Class CCommon

        '''	Revision history
        '''	<list type="table">
        '''		<listheader>
        '''			<term>Date</term>
        '''			<description>Comments</description>
        '''		</listheader>
        '''		<item>
        '''			<term>28/05/2008</term>
        '''			<description>Created</description>
        '''		</item>
        '''	</list>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        End Function

    End Class

End Namespace
