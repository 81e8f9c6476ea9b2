' Stands for an IEEE 1394 interface setting that carries no data; Copy returns a new empty
' instance and Equals always returns True.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIEEE1394

            Dim objCopyDest As New CIEEE1394
            With objCopyDest
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean

            ' The With block is empty, so objInfo is never dereferenced and the result does not
            ' depend on it.
            With objInfo

            End With

            Return True

        End Function

    End Class
End Namespace
