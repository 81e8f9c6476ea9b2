' Gives the IEEE 1394 interface an XML-serializable type with no data, offering Copy and Equals so
' it can be handled like the other interface setting classes.
Option Strict On
Option Explicit On 

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' IEEE1394儐僯僢僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 偲傝傾偊偢偼僐僐偵塃曇偢Equals傪桳岠偵偡傞偨傔梌偵梡堄
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIEEE1394
            Dim tmpObj As New CIEEE1394

            Return tmpObj
        End Function

        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean

            ' With no fields to compare, this returns True for any argument, Nothing included,
            ' because objInfo is never read.
            Return True
        End Function

    End Class

End Namespace
