Namespace Define
    ''' <summary>
    ''' The definitions the title, text and page-name editors read besides those of 173's
    ''' Validater (plug-ins 171, 172, 173, 174, 176, 035 and 037 compile this file): like those, they hold no rule until the device's schemas are read.
    ''' </summary>
    Partial Public Class Validater
        Public Shared ReadOnly Property DefDevicePermanentSetting_Scan() As New Objects.DevicePermanentSetting.CScan
        Public Shared ReadOnly Property DefAddress_PageName() As New Objects.Address.CPageName
    End Class
End Namespace

Namespace Define.Objects.DevicePermanentSetting
    ''' <summary>The definitions of the scan settings' mail titles and texts.</summary>
    Public Class CScan
        Public Property SubjectInfoList() As New CSubjectInfoList
        Public Property ContentInfoList() As New CContentInfoList
    End Class

    Public Class CSubjectInfoList
        Public Property SubjectInfo() As New CSubjectInfo
    End Class

    Public Class CSubjectInfo
        Public Property SubjectTitle() As New CDefineItem
    End Class

    Public Class CContentInfoList
        Public Property ContentInfo() As New CContentInfo
    End Class

    Public Class CContentInfo
        Public Property Content() As New CDefineItem
    End Class
End Namespace

Namespace Define.Objects.Address
    ''' <summary>The definition of a program-key page name.</summary>
    Public Class CPageName
        Public Property Name() As New CDefineItem
    End Class
End Namespace
