' Defines the common destination block and a range record. The destination block always carries
' Email, FtpServer, Smb, Box and Fax sub-elements, because each one is created with it. The range
' record pairs an Index with start and end address strings.
Namespace parameter
    ''' <summary>
    ''' 共通送信情報(CAddressInfo)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressInfo

        'Email情報（本パラメータにフィールドを追加しない。下記を使用する）
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Email As CEmail = New CEmail
        'FTPサーバー宛先
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FtpServer As CFtpServer = New CFtpServer
        'Smb
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Smb As CSmb = New CSmb
        'Box
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Box As CBox = New CBox
        'Fax宛先
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Fax As CFaxAddress = New CFaxAddress
    End Class

    ''' <summary>
    ''' 送信先情報の範囲型データ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressRange
        ''' <summary>
        ''' Index is an Integer, so it is always written (as 0 when unset), while the two address
        ''' strings are left out while they are Nothing.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Index")> _
        Public Index As Integer
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="StartAddress")> _
        Public StartAddress As String     'Start address
        ''' <summary>
        ''' Nothing in this class ties EndAddress to StartAddress, so the order and format of the
        ''' range depend on the code that fills it.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="EndAddress")> _
        Public EndAddress As String       'End address 
    End Class
End Namespace
