Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' HID iCLASS E card attribute block (CCardAuthAttributeSetting.HidIClassE). Its V69 callers
    ''' only copy and compare it, or drop it from a message, and no version holds the class,
    ''' so it carries no fields: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CHidIClassE

        Public Function Copy() As CHidIClassE
            Return New CHidIClassE
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHidIClassE) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
