' The TAN and GRP group-kind tokens, with the same values as the CN3101E and CN3102Pro tables.
Namespace Constant.TSS2
Public Class ComGroup

    Public Const TAN As String = "TAN"
    Public Const GRP As String = "GRP"

End Class
End Namespace
