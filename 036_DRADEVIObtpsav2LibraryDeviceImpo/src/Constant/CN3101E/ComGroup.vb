' Two group-kind tokens, TAN and GRP, repeated by the CN3102Pro and TSS2 tables.
Namespace Constant.CN3101E
Public Class ComGroup

    Public Const TAN As String = "TAN"
    Public Const GRP As String = "GRP"

End Class
End Namespace
