Imports System

Imports ConvDestV322Common = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports ConvSrcV23Device = DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V20toV322.Common
	''' <summary>
	''' Conversion Class
	''' </summary>
	''' <remarks>
	''' This class is to convert the older version of class to the newer version of class.
	''' </remarks>
    Public Class CCommon

        ''' <summary>
        ''' Covert V2.02.35 EEditFlag to V3.2.31 EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Object of EEditFlag class of V2.02.35</param>
        ''' <returns>Return object of EEditFlag class of V3.2.31</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ConvSrcV23Device.Common.CEnumDefine.EEditFlag) As ConvDestV322Common.CEnumDefine.EEditFlag

            ''THIS CONVERT is NOT USER, Old CAuthSetting do not has EditFlag PROPERTY

        End Function

    End Class
End Namespace
