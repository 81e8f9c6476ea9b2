' Plug-ins 038, 169, 170, 171, 172, 174, 176 and 037 compile this file too.
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
#End If

Namespace Define.Objects.Address.Parameter.Abbr
    ''' <summary>The definition of an e-mail destination's address.</summary>
    Public Class CEmailMode
        Public Property ToInfo() As New CDefineItem
    End Class

    ''' <summary>The definition of an Internet fax destination's address.</summary>
    Public Class CIfaxMode
        Public Property ToInfo() As New CDefineItem
    End Class
End Namespace
