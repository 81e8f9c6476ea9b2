Namespace Common

    ''' <summary>
    ''' Separators of the package data text (Common.Def_TAB, as the Address classes write it).
    ''' </summary>
    Public Module CCommonDefine
        ''' <summary>Column separator of a package data record and its header</summary>
        Public Const Def_TAB As String = vbTab
    End Module

End Namespace
