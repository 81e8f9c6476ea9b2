' Holds one quick-dial entry in the form XmlSerializer writes it: Boolean flags and strings for
' number, name, search key and send mode, followed by nested destination, email and send-settings
' objects. The nested objects are created together with the entry, so their elements always appear
' even when the handler leaves them empty. The two Boolean flags are always written as true or
' false.
Namespace parameter
    ''' <summary>
    '''  短縮リスト情報返却用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        '登録状態
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean                     '＊フラグ
        '短縮番号
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AbbrNo As String                        '短縮番号
        '短縮名称
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String                         '短縮名称
        '検索キー
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SearchKey As String                     '検索キー
        'よく利用する宛先
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public WellUse As Boolean                   '☆フラグ
        '送信モード
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SendMode As String
        '送信モードに対応した送信先情報
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AddressInfo As CAddressInfo = New CAddressInfo
        ''' <summary>
        ''' This CEmailInfoAbbr is a separate element from the CEmail held in AddressInfo.Email; the
        ''' two types differ, so filling one does not fill the other.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public EmailInfo As CEmailInfoAbbr = New CEmailInfoAbbr           'EmailInfo(Email用) 
        '詳細設定情報
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SendBasicMode As CSendBasicMode = New CSendBasicMode
    End Class
End Namespace
