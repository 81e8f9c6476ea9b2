' Holds one IPsec policy entry as strings that XML serialization reads and writes directly. The
' entry is made of an index, an on/off entry flag, a name, the numbers of the peer address,
' protocol port and IPsec-SA it points to, a detection direction and an action. The constructor
' fills every field with a default, so a fresh object has no Nothing strings until a setter stores
' one. Copy builds a field-for-field duplicate and Equals compares two entries field by field.
' IsEntry is a Boolean view over the Entry string, and the serializer skips it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーリスト(0～9順)を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicyInfo")> _
    Public Class CIpsecPolicyInfo
#Region "メンバー定数"
        ''' <summary>
        ''' Exact, case-sensitive text stored in Entry. IsEntry treats only "On" as enabled, so any
        ''' other text, such as "on" or "True", reads as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Detection values. Nothing in this class checks that Detection holds one of them, so the
        ''' setter and the XML reader store whatever text they are given.
        ''' </summary>
        Public Const Detection_Both As String = "Both"
        Public Const Detection_Send As String = "Send"
        Public Const Detection_Rcv As String = "Rcv"

        ''' <summary>
        ''' Action values. As with Detection, the property keeps any text it receives, and Protect
        ''' is the constructor's default.
        ''' </summary>
        Public Const Action_Protect As String = "Protect"
        Public Const Action_Pass As String = "Pass"
        Public Const Action_Doscard As String = "Doscard"
        Public Const Action_Reject As String = "Reject"
#End Region

#Region "メンバー変数"
        ''' <summary>
        ''' Every field is a string as it appears in the XML. Number-like ones such as the index and
        ''' the three No fields are compared as text, so "1" and "01" are different in Equals.
        ''' </summary>
        Private myIndex As String                           'インデックス
        Private myEntry As String                           '有効
        Private myName As String                            'ポリシー名
        Private myCorrespondencePartAddressNo As String     '通信相手アドレス
        Private myProtocolAssignNo As String                '対象プロトコルポート
        Private myIpsecSaNo As String                       'IPSec-SA
        Private myDetection As String                       '検知方向
        Private myAction As String                          '動作
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' ポリシー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property
        ''' <summary>
        ''' 通信相手アドレスNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CorrespondencePartAddressNo() As String
            Get
                Return Me.myCorrespondencePartAddressNo
            End Get
            Set(ByVal Value As String)
                Me.myCorrespondencePartAddressNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象プロトコルポートNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolAssignNo() As String
            Get
                Return Me.myProtocolAssignNo
            End Get
            Set(ByVal Value As String)
                Me.myProtocolAssignNo = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec-SA
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSaNo() As String
            Get
                Return Me.myIpsecSaNo
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSaNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 検知方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Detection() As String
            Get
                Return Me.myDetection
            End Get
            Set(ByVal Value As String)
                Me.myDetection = Value
            End Set
        End Property
        ''' <summary>
        ''' 動作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Action() As String
            Get
                Return Me.myAction
            End Get
            Set(ByVal Value As String)
                Me.myAction = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' Defaults are index "1", entry off, a blank name and blank numbers, detection in both
            ' directions and the Protect action. Every string gets a value here, which Equals
            ' relies on because it calls String.Equals on each of Me's properties.
            Me.myIndex = "1"                                'インデックス
            Me.myEntry = COMMON_OFF                         '有効
            Me.myName = ""                                  'ポリシー名
            Me.myCorrespondencePartAddressNo = ""           '通信相手アドレス
            Me.myProtocolAssignNo = ""                      '対象プロトコルポート
            Me.myIpsecSaNo = ""                             'IPSec-SA
            Me.myDetection = Detection_Both                 '検知方向
            Me.myAction = Action_Protect                    '動作
        End Sub
        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicyInfo
            ' Starts from a default object and then overwrites all eight properties. A property
            ' added to the class must also be copied here, or the copy keeps the constructor
            ' default for it. Strings are immutable, so sharing them leaves the copy independent
            ' of the original.
            Dim objValue As New CIpsecPolicyInfo()

            With objValue
                .Index = Me.Index                                               'インデックス
                .Entry = Me.Entry                                               '有効
                .Name = Me.Name                                                 'ポリシー名
                .CorrespondencePartAddressNo = Me.CorrespondencePartAddressNo   '通信相手アドレス
                .ProtocolAssignNo = Me.ProtocolAssignNo                         '対象プロトコルポート
                .IpsecSaNo = Me.IpsecSaNo                                       'IPSec-SA
                .Detection = Me.Detection                                       '検知方向
                .Action = Me.Action                                             '動作
            End With
            Return objValue

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecPolicyInfo) As Boolean
            ' Compares the eight properties in declaration order with ordinal, case-sensitive
            ' String.Equals and returns False at the first difference. For example, entries that
            ' differ only in Name ("A" vs "a") stop at the Name check. objInfo must not be
            ' Nothing, and Me's properties must be non-Nothing because each call is made on Me's
            ' value. A Nothing on objInfo's side simply compares unequal.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.CorrespondencePartAddressNo.Equals(.CorrespondencePartAddressNo) = False Then
                    Return False
                End If
                If Me.ProtocolAssignNo.Equals(.ProtocolAssignNo) = False Then
                    Return False
                End If
                If Me.IpsecSaNo.Equals(.IpsecSaNo) = False Then
                    Return False
                End If
                If Me.Detection.Equals(.Detection) = False Then
                    Return False
                End If
                If Me.Action.Equals(.Action) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' Boolean view of Entry for code. XmlIgnore keeps it out of the XML, so the flag is
        ''' written only once, as the Entry string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty Entry is replaced by "Off" before
                ' the test. After one read, Entry itself returns "Off", and Equals against a
                ' default object then matches on that field.
                If String.IsNullOrEmpty(Me.myEntry) Then
                    Me.myEntry = COMMON_OFF
                End If
                If Me.myEntry.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two canonical strings, so a set followed by a read round-trips
                ' exactly, whatever text Entry held before.
                If value Then
                    Me.myEntry = COMMON_ON
                Else
                    Me.myEntry = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
