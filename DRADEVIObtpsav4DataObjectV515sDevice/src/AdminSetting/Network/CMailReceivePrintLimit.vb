Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(Print Limit)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="MailReceivePrintLimit")> _
    Public Class CMailReceivePrintLimit
#Region "Field"
        ''' <summary>
        ''' IsEnable writes only these two spellings. Any other text in Enable reads as disabled.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

        '''<summary>プリント制限設定の使用</summary>
        Private myEnable As String
        '''<summary>プリントの許可を受けるアドレスを複数登録</summary>
        Private myPermissionAddressList As Parameter.CPrintLimitList
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:プリント制限設定の使用
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:プリントの許可を受けるアドレスを複数登録
        '備考:CPrintLimitList
        '     DOMの値:PermissionAddressList
        '-----------------------------------------------------------------------
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="PermissionAddress", Type:=GetType(Parameter.CPrintLimit), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property PermissionAddressList() As Parameter.CPrintLimitList
            Get
                ' This serializes as a PermissionAddressList element with one unqualified
                ' PermissionAddress child per CPrintLimit. Renaming the property or element
                ' changes the saved XML.
                Return Me.myPermissionAddressList
            End Get
            Set(ByVal Value As Parameter.CPrintLimitList)
                Me.myPermissionAddressList = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' The limit starts disabled with an empty list. The list must stay non-Nothing for
            ' Copy and Equals.
            Me.myEnable = Enable_Off
            Me.myPermissionAddressList = New  _
             Parameter.CPrintLimitList
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceivePrintLimit型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceivePrintLimit
            Dim _cPrintLimit As New CMailReceivePrintLimit
            With _cPrintLimit
                .Enable = Me.Enable
                ' A new list is built from per-item copies, so the copy does not share this list.
                .PermissionAddressList = Me.PermissionAddressList.Copy
            End With
            Return _cPrintLimit
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceivePrintLimit) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. The list comparison is positional, so reordered
                ' addresses count as a change.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PermissionAddressList.Equals(.PermissionAddressList) = False Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:プリント制限設定の使用
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" reads as True. "", Nothing or any other value reads as
                ' False.
                If Me.myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = Enable_On
                Else
                    Me.myEnable = Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
