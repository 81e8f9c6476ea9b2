' Holds five limits (print, colour print, monochrome print, box storage and delivery check) as
' strings that start at 0, each paired with a Boolean flag. Only the strings take part in XML,
' Copy and Equals: the flags are XmlIgnore'd, start False because the constructor leaves them
' unset, and are neither copied nor compared, so they exist only in the live object. Nothing here
' ties a flag to its limit, so callers set and read them independently.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    ''' <summary>
    ''' The XML type name omits the leading C; changing it changes the name the serializer writes
    ''' and expects.
    ''' </summary>
    <XmlType(TypeName := "ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外

#Region "const"
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region "メンバー"
        ''' <summary>
        ''' Limits are text, not numbers: nothing here parses or bounds them, and Equals compares
        ''' them as text, so 0 and 00 are different values.
        ''' </summary>
        Private myPrintLimit As String                  ' プリント上限枚数
        Private myPrintLimitColor As String             ' プリント上限枚数（カラー）
        Private myPrintLimitMonochrome As String        ' プリント上限枚数（単色）
        Private myBoxLimit As String                    ' BOX蓄積上限枚数
        Private myCollectionLimit As String             ' 配信確認処理上限値
        ''' <summary>
        ''' Boolean companions to the five limits; not serialized and not copied, so after
        ''' deserialization or Copy they are all False.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean
#End Region

#Region "プロパティ"

        '------------------------------------------------------
        ' プリント上限枚数
        '------------------------------------------------------
        Public Property [PrintLimit]() As String
                Get
                    Return myPrintLimit
                End Get
                Set(ByVal Value As String)
                    myPrintLimit = Value
                End Set
            End Property

        '------------------------------------------------------
        ' プリント上限枚数（カラー）
        '------------------------------------------------------
        Public Property [PrintLimitColor]() As String
                Get
                    Return myPrintLimitColor
                End Get
                Set(ByVal Value As String)
                    myPrintLimitColor = Value
                End Set
            End Property

        '------------------------------------------------------
        ' プリント上限枚数（単色）
        '------------------------------------------------------
        Public Property [PrintLimitMonochrome]() As String
                Get
                    Return myPrintLimitMonochrome
                End Get
                Set(ByVal Value As String)
                    myPrintLimitMonochrome = Value
                End Set
            End Property


        '------------------------------------------------------
        ' BOX蓄積上限枚数
        '------------------------------------------------------
        Public Property [BoxLimit]() As String
                Get
                    Return myBoxLimit
                End Get
                Set(ByVal Value As String)
                    myBoxLimit = Value
                End Set
            End Property

        '------------------------------------------------------
        ' 配信確認処理上限値
        '------------------------------------------------------
        Public Property [CollectionLimit]() As String
                Get
                    Return myCollectionLimit
                End Get
                Set(ByVal Value As String)
                    myCollectionLimit = Value
                End Set
            End Property

        '------------------------------------------------------
        ' プリント上限枚数
        '------------------------------------------------------
        <XmlIgnore()>
                Public Property [isPrintLimit]() As Boolean
                    Get
                        ' Plain storage: setting this does not change PrintLimit, and PrintLimit
                        ' does not change it.
                        Return myblnPrintLimit
                    End Get
                    Set(ByVal Value As Boolean)
                        myblnPrintLimit = Value
                    End Set
                End Property

        '------------------------------------------------------
        ' プリント上限枚数（カラー）
        '------------------------------------------------------
        <XmlIgnore()>
                Public Property [isPrintLimitColor]() As Boolean
                    Get
                        ' Independent of PrintLimitColor in the same way as isPrintLimit is of
                        ' PrintLimit.
                        Return myblnPrintLimitColor
                    End Get
                    Set(ByVal Value As Boolean)
                        myblnPrintLimitColor = Value
                    End Set
                End Property

        '------------------------------------------------------
        ' プリント上限枚数（単色）
        '------------------------------------------------------
        <XmlIgnore()>
                Public Property [isPrintLimitMonochrome]() As Boolean
                    Get
                        Return myblnPrintLimitMonochrome
                    End Get
                    Set(ByVal Value As Boolean)
                        myblnPrintLimitMonochrome = Value
                    End Set
                End Property


        '------------------------------------------------------
        ' BOX蓄積上限枚数
        '------------------------------------------------------
        <XmlIgnore()>
                Public Property [isBoxLimit]() As Boolean
                    Get
                        ' Like the other flags, only callers set it; the constructor, Copy and the
                        ' XML reader leave it False.
                        Return myblnBoxLimit
                    End Get
                    Set(ByVal Value As Boolean)
                        myblnBoxLimit = Value
                    End Set
                End Property

        '------------------------------------------------------
        ' 配信確認処理上限値
        '------------------------------------------------------
        <XmlIgnore()>
                Public Property [isCollectionLimit]() As Boolean
                    Get
                        Return myblnCollectionLimit
                    End Get
                    Set(ByVal Value As Boolean)
                        myblnCollectionLimit = Value
                    End Set
                End Property

#End Region

#Region "メソッド"
#Region "コンストラクタ"
        '------------------------------------------------------
        ' コンストラクタ
        '------------------------------------------------------
        Public Sub New()
                ' Only the limit strings are set; the five flags keep the Boolean default False.
                ' XmlSerializer runs this before reading a document, so any limit missing from the
                ' XML stays 0.
                myPrintLimit = "0"
                myPrintLimitColor = "0"
                myPrintLimitMonochrome = "0"
                myBoxLimit = "0"
                myCollectionLimit = "0"


            End Sub
#End Region

#Region "オブジェクト複製"
        '------------------------------------------------------
        ' オブジェクト複製
        '------------------------------------------------------
        Public Function Copy() As CServerDownLimitSettingInfo
                ' Copies the five strings only; the copy's flags are False whatever this object's
                ' flags are, so flags set on the original are lost in the copy.
                Copy = New CServerDownLimitSettingInfo
                With Copy
                    .PrintLimit = Me.PrintLimit
                    .PrintLimitColor = Me.PrintLimitColor
                    .PrintLimitMonochrome = Me.PrintLimitMonochrome
                    .BoxLimit = Me.BoxLimit
                    .CollectionLimit = Me.CollectionLimit


                End With
            End Function
#End Region

#Region "オブジェクト比較"
        '------------------------------------------------------
        ' オブジェクト比較
        '------------------------------------------------------
        Public Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
                ' Compares the five limits as exact text, returning False at the first mismatch,
                ' and ignores the flags. Example: PrintLimit 10 on both sides with isPrintLimit
                ' True on one and False on the other gives True. objInfo and each limit string
                ' here must be non-Nothing.
                With objInfo
                    If Not Me.PrintLimit.Equals(
                        .PrintLimit) Then
                        Return False
                    End If

                    If Not Me.PrintLimitColor.Equals(
                        .PrintLimitColor) Then
                        Return False
                    End If

                    If Not Me.PrintLimitMonochrome.Equals(
                        .PrintLimitMonochrome) Then
                        Return False
                    End If


                    If Not Me.BoxLimit.Equals(
                        .BoxLimit) Then
                        Return False
                    End If

                    If Not Me.CollectionLimit.Equals(
                        .CollectionLimit) Then
                        Return False
                    End If


                End With

                Return True
            End Function
#End Region
#End Region

    End Class
End Namespace
