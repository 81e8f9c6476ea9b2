Namespace parameter
    ''' <summary>
    ''' 自動設定情報クラス  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddress

        ''' <summary>
        ''' 自動設定情報の配列
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
        Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="AutoConfig", Type:=GetType(CAutoConfig))> _
        Public AutoConfigList As CAutoConfigCollection = New CAutoConfigCollection
        ''' <summary>
        ''' TCP/IP機器のIPアドレス 
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="IpAddress")> _
        Public IpAddress As String
        ''' <summary>
        ''' TCP/IP機器のサブネットマスク 
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Subnetmask")> _
        Public Subnetmask As String
        ''' <summary>
        ''' TCP/IP機器のゲートウェイアドレス
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Gateway")> _
        Public Gateway As String
    End Class
End Namespace
