Namespace SearchItems.Info
    '+--------------------------------------------------------------------------------------
    ' Class Name: CSearchItemDataInfo
    ' Function:
    ' Create Date: Oct/26/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CSearchItemDataInfo
        Public ItemName As String
    End Class


End Namespace
