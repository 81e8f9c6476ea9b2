Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' HID iCLASS Seos card attribute block (CCardAuthAttributeSetting.HidiClassSeos). Its V69 callers
    ''' only copy and compare it, or drop it from a message, and no version holds the class,
    ''' so it carries no fields: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CHidiClassSeos

        Public Function Copy() As CHidiClassSeos
            Return New CHidiClassSeos
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHidiClassSeos) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
