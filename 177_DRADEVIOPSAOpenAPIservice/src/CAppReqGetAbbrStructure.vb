''' <summary>
''' Request with no fields, which serializes as an empty element.
''' </summary>
Public Class CAppReqGetAbbrStructure
End Class
