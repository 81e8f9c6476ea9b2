' Holds two string constants, "Public" and "User", naming address kinds; the class has no fields,
' state or methods.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace Address.Parameter
    ''' <summary>
    ''' アドレス帳情報用の情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.Address.Parameter")> _
    Public Class CAddressKind

        Public Const ADDRESSKIND_PUBLIC As String = "Public"
        Public Const ADDRESSKIND_USER As String = "User"

    End Class
End Namespace
