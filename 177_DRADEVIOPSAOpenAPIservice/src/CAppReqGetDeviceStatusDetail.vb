''' <summary>
''' Request with no fields, which serializes as an empty element.
''' </summary>
Public Class CAppReqGetDeviceStatusDetail
End Class
