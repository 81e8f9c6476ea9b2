Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The designated device linkage setting (CPermanentDevice.DesignatedDeviceLinkage). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CDesignateDeviceLinkage

        Public Function Copy() As CDesignateDeviceLinkage
            Return New CDesignateDeviceLinkage
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDesignateDeviceLinkage) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
