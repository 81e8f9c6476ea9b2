' Stands for an IEEE 1394 interface that carries no settings. The constructor does nothing, Copy
' returns a new empty instance, and Equals has no field to compare.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CIEEE1394

        Public Sub New()

        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIEEE1394

            Dim objNewInstance As New CIEEE1394
            With objNewInstance
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean

            With objInfo
            End With
            ' With no fields, any two instances count as equal.
            Return True

        End Function

    End Class
End Namespace
