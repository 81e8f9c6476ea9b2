' Declares the two address-book kind values as string constants, "Public" and "User"; the class
' holds no state.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.Address.Parameter")> _
    Public Class CAddressKind
        'アドレス帳の種類
        Public Const ADDRESSKIND_PUBLIC As String = "Public"
        Public Const ADDRESSKIND_USER As String = "User"
    End Class
End Namespace
