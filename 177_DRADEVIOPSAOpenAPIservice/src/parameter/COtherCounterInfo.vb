Option Explicit On 
Option Strict On


Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System

Namespace parameter
    ''' <summary> 他の方式のカウンタ情報 </summary>
    Public Class COtherCounterInfo
        ''' <summary> 原稿枚数 </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public DocumentCounter As Long
        ''' <summary> 用紙枚数 </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PaperCounter As Long
    End Class

End Namespace
