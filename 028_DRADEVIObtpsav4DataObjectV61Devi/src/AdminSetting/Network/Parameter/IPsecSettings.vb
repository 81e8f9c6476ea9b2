' Models IPsec-related settings as objects that XmlSerializer maps to and from XML elements named
' by each XmlType attribute. CIpsec aggregates CIke1, CIke2 and CIpsecError along with other child
' types: its constructor creates every child, Copy duplicates each child through that child's own
' Copy, and Equals compares Enable and then each child in the same order, stopping at the first
' mismatch. Values are kept mostly as strings, and Boolean properties hidden by XmlIgnore
' translate them under two conventions: "On"/"Off" text, and "True"/"False" text parsed with
' CBool. The two list classes wrap CollectionBase with typed members and copy and compare their
' records position by position.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Ike1要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="Ike1")> Public Class CIke1

#Region "メンバ変数"

        ''' <summary>
        ''' Switch text for this Ike1 block, "On" or "Off" by the COMMON_ constants. The Entry
        ''' property exposes the raw text to XML, and IsEntry reads and writes the same field as a
        ''' Boolean.
        ''' </summary>
        Private myEntry As String
        ''' <summary>
        ''' The two algorithm sub-objects are created by the constructor, and Copy duplicates them
        ''' through their own Copy methods. Equals calls through them, so neither may be Nothing
        ''' when Copy or Equals runs on this instance.
        ''' </summary>
        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        ''' <summary>
        ''' Held as text, not as a number; the constructor sets "600", and Equals compares it as a
        ''' string, so "600" and "0600" count as different.
        ''' </summary>
        Private myEffectiveTime As String
        ''' <summary>
        ''' Expected to hold one of the DiffieHellmanGroup_ constants; the property setter stores
        ''' whatever text it is given.
        ''' </summary>
        Private myDiffieHellmanGroup As String
        Private myNegotiationMode As String

#End Region 'メンバ変数

#Region "定数"


        ''' <summary>
        ''' Text forms written to Entry. IsEntry treats only COMMON_ON as True, so any other text,
        ''' such as "Yes", reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Named text values for DiffieHellmanGroup; Group1 is the one the constructor applies.
        ''' </summary>
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"
        Public Const DiffieHellmanGroup_Group15 As String = "Group15"
        Public Const DiffieHellmanGroup_Group16 As String = "Group16"
        Public Const DiffieHellmanGroup_Group17 As String = "Group17"
        Public Const DiffieHellmanGroup_Group18 As String = "Group18"
        Public Const DiffieHellmanGroup_Group19 As String = "Group19"
        Public Const DiffieHellmanGroup_Group20 As String = "Group20"
        Public Const DiffieHellmanGroup_Group21 As String = "Group21"
        Public Const DiffieHellmanGroup_Group22 As String = "Group22"
        Public Const DiffieHellmanGroup_Group23 As String = "Group23"
        Public Const DiffieHellmanGroup_Group24 As String = "Group24"

        ''' <summary>
        ''' Named text values for NegotiationMode; nothing in this class restricts the property to
        ''' them.
        ''' </summary>
        Public Const NegotiationMode_Main As String = "Main"
        Public Const NegotiationMode_Aggressive As String = "Aggressive"

#End Region '定数

#Region "プロパティ"

        ''' <summary>
        ''' Raw On/Off text that XmlSerializer reads and writes. IsEntry is the Boolean view of the
        ''' same field, so setting either one changes both.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing this with Nothing would make Copy and Equals throw, because both call methods
        ''' on it.
        ''' </summary>
        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Passed through as text with no range check; any string, including one that is not a
        ''' number, is stored and serialized as given.
        ''' </summary>
        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal Value As String)
                myEffectiveTime = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any string, so a value outside the DiffieHellmanGroup_ constants is
        ''' kept unchanged and written to XML as is.
        ''' </summary>
        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal Value As String)
                myDiffieHellmanGroup = Value
            End Set
        End Property

        Public Property NegotiationMode() As String
            Get
                Return myNegotiationMode
            End Get
            Set(ByVal Value As String)
                myNegotiationMode = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' XmlSerializer calls this parameterless constructor before it applies XML values, so
            ' any element missing from the XML keeps the default set here. The defaults are Entry
            ' "Off", fresh algorithm objects, EffectiveTime "600" and group Group1.
            myEntry = COMMON_OFF
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo()
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            myEffectiveTime = "600"
            myDiffieHellmanGroup = DiffieHellmanGroup_Group1
            myNegotiationMode = COMMON_OFF
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIke1
            ' Starts from a new instance whose constructor has already filled in defaults; every
            ' field is then overwritten, so no default is left in the copy.
            Dim objInfo As New CIke1()
            With objInfo
                .Entry = Entry
                ' Sub-objects go through their own Copy instead of sharing the reference. Strings
                ' are immutable, so assigning the string fields directly is enough.
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellmanGroup = DiffieHellmanGroup
                .NegotiationMode = NegotiationMode
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIke1) As Boolean
            ' Fields are compared in declaration order, and the first mismatch returns False.
            ' objInfo must not be Nothing, and this instance's fields must be set, because calling
            ' .Equals on a Nothing field throws NullReferenceException. A Nothing string field on
            ' objInfo only makes the result False.
            With objInfo
                ' String.Equals compares ordinally and case-sensitively, whatever the Option
                ' Compare setting.
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) Then Return False
                If Not EffectiveTime.Equals(.EffectiveTime) Then Return False
                If Not DiffieHellmanGroup.Equals(.DiffieHellmanGroup) Then Return False
                If Not NegotiationMode.Equals(.NegotiationMode) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        ''' <summary>
        ''' Boolean view of Entry. XmlIgnore keeps it out of the XML, so only the text form is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty Entry is rewritten to "Off" before
                ' the test. After one read the stored text has changed, and that can change what
                ' Entry returns and how Equals compares.
                If String.IsNullOrEmpty(myEntry) Then myEntry = COMMON_OFF

                ' Only the exact COMMON_ON text yields True; for example "On" gives True, while
                ' "Off" or "Yes" gives False.
                If myEntry = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only one of the two constants, so a value set through IsEntry
                ' reads back unchanged.
                If Value Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIke1

    ''' <summary>
    ''' Ike2要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="Ike2")> Public Class CIke2

#Region "メンバ変数"

        ''' <summary>
        ''' On/Off switch text for the Ike2 block, read and written as a Boolean through IsEntry.
        ''' </summary>
        Private myEntry As String
        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        Private myEffectiveTime As String
        ''' <summary>
        ''' CIke1 stores its group as text, but Ike2 keeps a CDiffieHellman object, which is copied
        ''' and compared through its own methods.
        ''' </summary>
        Private myDiffieHellman As CDiffieHellman

#End Region 'メンバ変数

#Region "定数"

        ''' <summary>
        ''' Text forms for Entry; IsEntry treats only COMMON_ON as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region '定数

#Region "プロパティ"

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = Value
            End Set
        End Property

        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal Value As String)
                myEffectiveTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting this to Nothing would make Copy and Equals throw, because both call through it.
        ''' </summary>
        Public Property DiffieHellman() As CDiffieHellman
            Get
                Return myDiffieHellman
            End Get
            Set(ByVal Value As CDiffieHellman)
                myDiffieHellman = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults applied before XmlSerializer fills in values: Entry "Off", EffectiveTime
            ' "600" and fresh sub-objects. The new CDiffieHellman lets Copy and Equals call
            ' through this property on a new instance.
            myEntry = COMMON_OFF
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo()
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            myEffectiveTime = "600"
            myDiffieHellman = New CDiffieHellman()
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIke2
            ' Every field of the new instance is replaced, so the constructor defaults never
            ' survive into the copy.
            Dim objInfo As New CIke2()
            With objInfo
                .Entry = Entry
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                ' DiffieHellman is taken through its own Copy, like the algorithm objects, rather
                ' than shared by reference.
                .DiffieHellman = Me.DiffieHellman.Copy
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIke2) As Boolean
            ' Compares the five fields in order and returns False at the first difference. objInfo
            ' must not be Nothing, and this instance's fields must be set, or the .Equals calls
            ' throw.
            With objInfo
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) Then Return False
                If Not EffectiveTime.Equals(.EffectiveTime) Then Return False
                If Not DiffieHellman.Equals(.DiffieHellman) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' An empty or Nothing Entry becomes "Off" on read, which changes the stored text
                ' that Entry returns and Equals compares.
                If String.IsNullOrEmpty(myEntry) Then myEntry = COMMON_OFF

                If myEntry = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so the stored text is one that IsEntry
                ' reads back unchanged.
                If Value Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIke2

    ''' <summary>
    ''' [Ike]要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="IkeInfo")> Public Class CIkeInfo

#Region "メンバ変数"

        Private myIndex As String
        ''' <summary>
        ''' Holds Boolean text ("True" or "False"), not On/Off, because IsEntry parses it with
        ''' CBool.
        ''' </summary>
        Private myEntry As String
        Private myEncryptionAlgorithm As String
        Private myAuthenticationAlgorithm As String

#End Region

#Region "定数"

        ''' <summary>
        ''' Named text values for EncryptionAlgorithm; "Off" is the constructor default.
        ''' </summary>
        Public Const EncryptionAlgorithm_Off As String = "Off"
        Public Const EncryptionAlgorithm_DesCbc As String = "Des_Cbc"
        Public Const EncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"

        ''' <summary>
        ''' Named text values for AuthenticationAlgorithm; "Off" is the constructor default.
        ''' </summary>
        Public Const AuthenticationAlgorithm_Off As String = "Off"
        Public Const AuthenticationAlgorithm_Md5 As String = "Md5"
        Public Const AuthenticationAlgorithm_Sha1 As String = "Sha1"
#End Region

#Region "プロパティ"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw Boolean text that is serialized to XML; IsEntry is its typed view.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property EncryptionAlgorithm() As String
            Get
                Return myEncryptionAlgorithm
            End Get
            Set(ByVal Value As String)
                myEncryptionAlgorithm = Value
            End Set
        End Property

        Public Property AuthenticationAlgorithm() As String
            Get
                Return myAuthenticationAlgorithm
            End Get
            Set(ByVal Value As String)
                myAuthenticationAlgorithm = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' A Sub New with no access modifier is Public in Visual Basic, so XmlSerializer can use
        ''' this parameterless constructor.
        ''' </summary>
        Sub New()
            myIndex = ""
            ' False.ToString gives "False", the Boolean text that IsEntry expects; "Off" here
            ' would make IsEntry throw.
            myEntry = False.ToString
            myEncryptionAlgorithm = EncryptionAlgorithm_Off
            myAuthenticationAlgorithm = AuthenticationAlgorithm_Off
        End Sub

#End Region  'コンストラクタ

#Region "メソッド"

        Public Function Copy() As CIkeInfo
            ' Copies the four strings into a new instance. There are no sub-objects, so nothing
            ' else needs duplicating.
            Dim objInfo As New CIkeInfo()

            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .EncryptionAlgorithm = Me.EncryptionAlgorithm
                .AuthenticationAlgorithm = Me.AuthenticationAlgorithm
            End With

            Copy = objInfo
        End Function

        Public Function Equals(ByVal objInfo As CIkeInfo) As Boolean
            ' Ordered text comparison of all four fields. objInfo and this instance's fields must
            ' not be Nothing.
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithm.Equals(.EncryptionAlgorithm) Then Return False
                If Not AuthenticationAlgorithm.Equals(.AuthenticationAlgorithm) Then Return False
            End With

            Return True
        End Function

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' CBool accepts "True" and "False", and numeric text such as "0" or "1". It throws
                ' InvalidCastException for text like "On", so Entry must hold Boolean or numeric
                ' text before this is read.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CType of a Boolean to String produces "True" or "False", the same text the
                ' getter parses, so a value set here reads back unchanged.
                myEntry = CType(Value, String)
            End Set
        End Property

    End Class 'CIkeInfo

    ''' <summary>
    ''' [Ike]要素のコレクションクラス
    ''' </summary>
    <XmlType(TypeName:="IkeInfoList")> Public Class CIkeInfoList

        Inherits System.Collections.CollectionBase

#Region "定数"

        ''' <summary>
        ''' Public count constant; Add and Insert in this class accept items without consulting it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 4

#End Region '定数

#Region "コンストラクタ"

        ''' <summary>
        ''' Empty constructor; CollectionBase supplies the backing list.
        ''' </summary>
        Sub New()
        End Sub

#End Region 'コンストラクタ

#Region "コレクションプロパティ"

        ''' <summary>
        ''' Typed indexer over the protected List. An index outside 0 to Count - 1 makes the list
        ''' throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CIkeInfo
            Get
                Return CType(List(index), CIkeInfo)
            End Get
            Set(ByVal Value As CIkeInfo)
                List(index) = Value
            End Set
        End Property

#End Region 'コレクションプロパティ

#Region "コレクションメソッド"

        ''' <summary>
        ''' Returns the new item's index, which equals Count before the call. CollectionBase rejects
        ''' Nothing with ArgumentNullException, so the list never holds a Nothing entry for Copy or
        ''' Equals to trip over.
        ''' </summary>
        Public Function Add(ByVal value As CIkeInfo) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list, which matches items by
        ''' Object.Equals. CIkeInfo's typed Equals does not override that method, so these calls
        ''' find an item only by reference, not by equal field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CIkeInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' index may range from 0 to Count; items from that position onward shift up by one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIkeInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first item that is the same reference. CollectionBase throws
        ''' ArgumentException when no such item is present.
        ''' </summary>
        Public Sub Remove(ByVal value As CIkeInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIkeInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list holding a Copy of each element, in the same order, so the two lists
        ''' share no CIkeInfo instances. An empty list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CIkeInfoList
            Dim objInfo As New CIkeInfoList()

            For i As Integer = 0 To Count - 1

                Call objInfo.Add(Me.Item(i).Copy())
            Next
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Order matters: two lists with the same items in different positions compare unequal.
        ''' Nothing or a different Count returns False before any element is examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIkeInfoList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Count - 1
                ' Both sides are CIkeInfo, so the field-by-field CIkeInfo.Equals is used rather
                ' than reference equality.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Returns True as soon as any entry reads as enabled, and False for an empty list. For
        ''' example, entries whose Entry is "False" and "True" return True at the second one. An
        ''' entry whose Entry is not Boolean or numeric text makes IsEntry, and so this method,
        ''' throw.
        ''' </summary>
        Public Function IsEnable() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEntry Then Return True
            Next

            Return False
        End Function

#End Region 'コレクションメソッド

    End Class 'CIkeInfoList

    ''' <summary>
    ''' IPP認証要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="IppAuthentication")> Public Class CIppAuthentication

#Region "メンバ変数"

        ''' <summary>
        ''' Enable and PasswordEnable hold Boolean text ("True" or "False"), which IsEnable and
        ''' IsPasswordEnable parse with CBool.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Expected to hold one of the IppAuthType_ constants; RequestUserName is the default.
        ''' </summary>
        Private myAuthenticationType As String
        Private myUserName As String
        Private myPassword As String
        Private myRealm As String
        Private myPasswordEnable As String

#End Region 'メンバ変数

#Region "定数"

        Public Const IppAuthType_RequestUserName As String = "RequestUserName"
        Public Const IppAuthType_Basic As String = "Basic"
        Public Const IppAuthType_Digest As String = "Digest"

#End Region '定数

#Region "プロパティ"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property


        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal Value As String)
                myRealm = Value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property


#End Region 'プロパティ

#Region "コンストラクタ"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults applied when XmlSerializer or a caller creates the object: disabled,
            ' RequestUserName type, and empty user name, password and realm.
            myEnable = False.ToString
            myAuthenticationType = IppAuthType_RequestUserName
            myUserName = ""
            myPassword = ""
            myRealm = ""
            ' Under implicit conversion, assigning the Boolean False to this String field stores
            ' "False". That matches what False.ToString gives for Enable, so CBool reads it back
            ' as False.
            myPasswordEnable = False
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIppAuthentication
            ' A flat copy of the six strings into a new instance.
            Dim objInfo As New CIppAuthentication()
            With objInfo
                .Enable = Enable
                .AuthenticationType = AuthenticationType
                .UserName = UserName
                .Password = Password
                .Realm = Realm
                .PasswordEnable = PasswordEnable

            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIppAuthentication) As Boolean
            ' Six ordered string comparisons, and the first mismatch returns False. objInfo and
            ' this instance's fields must not be Nothing.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not Realm.Equals(.Realm) Then Return False
                If Not PasswordEnable.Equals(.PasswordEnable) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        ''' <summary>
        ''' Hidden from XML. CBool accepts "True", "False" or numeric text, and throws
        ''' InvalidCastException on anything else, such as "On".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", keeping Enable in the form the getter parses.
                myEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Applies the same Boolean-text convention as IsEnable to PasswordEnable.
        ''' </summary>
        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CType(Value, String)
            End Set
        End Property


    End Class 'CIppAuthentication

    ''' <summary>
    ''' [Ipsec]要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="Ipsec")> Public Class CIpsec

#Region "メンバ変数"

        ''' <summary>
        ''' On/Off text read through IsEnable. The flags in CIkeInfo and CIppAuthentication use
        ''' "True"/"False" instead.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Its property carries XmlIgnore, yet Copy and Equals include it. A deserialized CIpsec
        ''' therefore keeps the fresh CIke that the constructor creates here.
        ''' </summary>
        Private myIke As CIke
        Private myIke1 As CIke1
        Private myIke2 As CIke2
        Private myIpsecSa As CIpsecSa
        Private myCorrespondencePartAddress As CCorrespondencePartAddress
        Private myProtocolAssign As CProtocolAssign
        Private myIpsecPolicy As CIpsecPolicy
        Private myIpsecError As CIpsecError

#End Region 'メンバ変数

#Region "定数"

        ''' <summary>
        ''' Private text forms for Enable; IsEnable treats only Enable_On as True.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

#End Region '定数

#Region "プロパティ"

        ''' <summary>
        ''' Enable属性
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property 'Enable

        <XmlIgnore()> Public Property Ike() As CIke
            Get
                Return myIke
            End Get
            Set(ByVal Value As CIke)
                myIke = Value
            End Set
        End Property

        ''' <summary>
        ''' Ike1属性
        ''' </summary>
        Public Property Ike1() As CIke1
            Get
                Return myIke1
            End Get
            Set(ByVal Value As CIke1)
                myIke1 = Value
            End Set
        End Property 'Ike1

        ''' <summary>
        ''' Ike2属性
        ''' </summary>
        Public Property Ike2() As CIke2
            Get
                Return myIke2
            End Get
            Set(ByVal Value As CIke2)
                myIke2 = Value
            End Set
        End Property 'Ike2

        Public Property IpsecSa() As CIpsecSa
            Get
                Return myIpsecSa
            End Get
            Set(ByVal Value As CIpsecSa)
                myIpsecSa = Value
            End Set
        End Property

        Public Property CorrespondencePartAddress() As CCorrespondencePartAddress
            Get
                Return myCorrespondencePartAddress
            End Get
            Set(ByVal Value As CCorrespondencePartAddress)
                myCorrespondencePartAddress = Value
            End Set
        End Property

        Public Property ProtocolAssign() As CProtocolAssign
            Get
                Return myProtocolAssign
            End Get
            Set(ByVal Value As CProtocolAssign)
                myProtocolAssign = Value
            End Set
        End Property

        Public Property IpsecPolicy() As CIpsecPolicy
            Get
                Return myIpsecPolicy
            End Get
            Set(ByVal Value As CIpsecPolicy)
                myIpsecPolicy = Value
            End Set
        End Property

        Public Property IpsecError() As CIpsecError
            Get
                Return myIpsecError
            End Get
            Set(ByVal Value As CIpsecError)
                myIpsecError = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts enabled ("On") and creates every child, so Copy and Equals can call through
            ' each property without a Nothing check. XmlSerializer runs this first, so children
            ' absent from the XML keep these fresh objects.
            myEnable = Enable_On
            myIke = New CIke()
            myIke1 = New CIke1()
            myIke2 = New CIke2()
            myIpsecSa = New CIpsecSa()
            myCorrespondencePartAddress = New CCorrespondencePartAddress()
            myProtocolAssign = New CProtocolAssign()
            myIpsecPolicy = New CIpsecPolicy()
            myIpsecError = New CIpsecError()
        End Sub 'Ipsec

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsec
            ' Copies Enable directly and every child through its own Copy, in the same order that
            ' Equals compares them.
            Dim objInfo As New CIpsec()
            With objInfo
                .Enable = Enable
                .Ike = Me.Ike.Copy
                .Ike1 = Me.Ike1.Copy()
                .Ike2 = Me.Ike2.Copy()
                .IpsecSa = Me.IpsecSa.Copy
                .CorrespondencePartAddress = Me.CorrespondencePartAddress.Copy
                .ProtocolAssign = Me.ProtocolAssign.Copy
                .IpsecPolicy = Me.IpsecPolicy.Copy
                .IpsecError = Me.IpsecError.Copy
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsec) As Boolean
            With objInfo
                ' Compares Enable first, then each child in declaration order, and stops at the
                ' first False. objInfo must not be Nothing, and this instance's children must be
                ' set.
                If Not Enable.Equals(.Enable) Then Return False
                ' Ike takes part in the comparison even though it is not serialized.
                If Not Me.Ike.Equals(.Ike) Then Return False
                If Not Ike1.Equals(.Ike1) Then Return False
                If Not Ike2.Equals(.Ike2) Then Return False
                If Not IpsecSa.Equals(.IpsecSa) Then Return False
                If Not CorrespondencePartAddress.Equals(.CorrespondencePartAddress) Then Return False
                If Not ProtocolAssign.Equals(.ProtocolAssign) Then Return False
                If Not IpsecPolicy.Equals(.IpsecPolicy) Then Return False
                If Not IpsecError.Equals(.IpsecError) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' The Visual Basic string = operator treats Nothing as an empty string, so a
                ' Nothing Enable reads as False without throwing, and the field is not rewritten.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores only Enable_On or Enable_Off.
                If Value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class 'CIpsec

    ''' <summary>
    ''' Error要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="IpsecError")> Public Class CIpsecError

#Region "メンバ変数"

        ''' <summary>
        ''' The only member is the list of error records.
        ''' </summary>
        Private myIpsecErrorList As CIpsecErrorList

#End Region 'メンバ変数

#Region "定数"
#End Region '定数

#Region "プロパティ"

        ''' <summary>
        ''' Setting Nothing here would make Copy and Equals throw, because both call through the
        ''' list.
        ''' </summary>
        Public Property IpsecErrorList() As CIpsecErrorList
            Get
                Return myIpsecErrorList
            End Get
            Set(ByVal Value As CIpsecErrorList)
                myIpsecErrorList = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A new CIpsecError reports Count 0 rather than Nothing, and Copy and Equals can call
            ' through the list.
            myIpsecErrorList = New CIpsecErrorList()
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecError

            ' Copies through CIpsecErrorList.Copy, which copies each record, so the result shares
            ' no CIpsecErrorInfo with this object.
            Dim objInfo As New CIpsecError()
            With objInfo
                .IpsecErrorList = Me.IpsecErrorList.Copy
            End With

            Return objInfo

        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecError) As Boolean
            With objInfo
                ' Delegates to CIpsecErrorList.Equals, which returns False for a Nothing list, a
                ' different count, or any record that differs at the same position.
                If Not IpsecErrorList.Equals(.IpsecErrorList) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

    End Class 'CIpsecError

    ''' <summary>
    ''' [Error]要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="IpsecErrorInfo")> Public Class CIpsecErrorInfo

#Region "メンバ変数"

        Private myIndex As String
        ''' <summary>
        ''' On/Off text read through IsInitiatorError.
        ''' </summary>
        Private myInitiatorError As String
        ''' <summary>
        ''' Expected to hold one of the SaErrorType_ constants; Ikev1 is the default.
        ''' </summary>
        Private mySaErrorType As String
        Private myRemoteIpAddr As String
        ''' <summary>
        ''' ErrorStatus and ErrorDetail hold texts from the ErrorStatus_ and ErrorDetail_ constants;
        ''' both default to "None".
        ''' </summary>
        Private myErrorStatus As String
        Private myErrorDetail As String
        ''' <summary>
        ''' Timestamp kept as text. Equals compares it as a string, so the same moment written in
        ''' two formats counts as different.
        ''' </summary>
        Private myErrorTime As String

#End Region

#Region "定数"

        ''' <summary>
        ''' Public On/Off texts for InitiatorError. The type, status and detail constants that
        ''' follow are Private, so code outside this class must write those fields as literal text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Private Const SaErrorType_Ikev1 As String = "Ikev1"
        Private Const SaErrorType_Ikev2 As String = "Ikev2"
        Private Const SaErrorType_Ipsec As String = "Ipsec"

        Private Const ErrorStatus_None As String = "None"
        Private Const ErrorStatus_NoProposalChosen As String = "NoProposalChosen"
        Private Const ErrorStatus_AuthFailed As String = "AuthFailed"
        Private Const ErrorStatus_Timeout As String = "Timeout"
        Private Const ErrorStatus_InvalidSyntax As String = "InvalidSyntax"
        Private Const ErrorStatus_Misc As String = "Misc"

        Private Const ErrorDetail_None As String = "None"
        Private Const ErrorDetail_CertNotFound As String = "CertNotFound"
        Private Const ErrorDetail_CertValidity As String = "CertValidity"
        Private Const ErrorDetail_CertPurpose As String = "CertPurpose"
        Private Const ErrorDetail_CertCA As String = "CertCA"
        Private Const ErrorDetail_CertRevocated As String = "CertRevocated"
        Private Const ErrorDetail_CertCannotCA As String = "CertCannotCA"
        Private Const ErrorDetail_CertRevocateTimeout As String = "CertRevocateTimeout"
        Private Const ErrorDetail_CertTooBigCRL As String = "CertTooBigCRL"
        Private Const ErrorDetail_CertRenegotiate As String = "CertRenegotiate"
        Private Const ErrorDetail_CertFormat As String = "CertFormat"
        Private Const ErrorDetail_CertDisable As String = "CertDisable"
        Private Const ErrorDetail_CertInitial As String = "CertInitial"
        Private Const ErrorDetail_CertBusy As String = "CertBusy"
        Private Const ErrorDetail_CertInternal As String = "CertInternal"

#End Region

#Region "プロパティ"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property InitiatorError() As String
            Get
                Return myInitiatorError
            End Get
            Set(ByVal Value As String)
                myInitiatorError = Value
            End Set
        End Property

        Public Property SaErrorType() As String
            Get
                Return mySaErrorType
            End Get
            Set(ByVal Value As String)
                mySaErrorType = Value
            End Set
        End Property

        Public Property RemoteIpAddr() As String
            Get
                Return myRemoteIpAddr
            End Get
            Set(ByVal Value As String)
                myRemoteIpAddr = Value
            End Set
        End Property

        Public Property ErrorStatus() As String
            Get
                Return myErrorStatus
            End Get
            Set(ByVal Value As String)
                myErrorStatus = Value
            End Set
        End Property

        Public Property ErrorDetail() As String
            Get
                Return myErrorDetail
            End Get
            Set(ByVal Value As String)
                myErrorDetail = Value
            End Set
        End Property

        Public Property ErrorTime() As String
            Get
                Return myErrorTime
            End Get
            Set(ByVal Value As String)
                myErrorTime = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults for a new record: index "1", initiator error "Off", type Ikev1, empty
            ' remote address, status and detail "None", and a fixed timestamp text.
            myIndex = "1"
            myInitiatorError = COMMON_OFF
            mySaErrorType = SaErrorType_Ikev1
            myRemoteIpAddr = ""
            myErrorStatus = ErrorStatus_None
            myErrorDetail = ErrorDetail_None
            myErrorTime = "01/01/2000 00:00:00"
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecErrorInfo
            ' A flat copy of the seven strings into a new instance.
            Dim objInfo As New CIpsecErrorInfo()
            With objInfo
                .Index = Me.Index
                .InitiatorError = Me.InitiatorError
                .SaErrorType = Me.SaErrorType
                .RemoteIpAddr = Me.RemoteIpAddr
                .ErrorStatus = Me.ErrorStatus
                .ErrorDetail = Me.ErrorDetail
                .ErrorTime = Me.ErrorTime
            End With
            Return objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecErrorInfo) As Boolean
            With objInfo
                ' Seven ordered string comparisons. objInfo and this record's fields must not be
                ' Nothing.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.InitiatorError.Equals(.InitiatorError) Then Return False
                If Not Me.SaErrorType.Equals(.SaErrorType) Then Return False
                If Not Me.RemoteIpAddr.Equals(.RemoteIpAddr) Then Return False
                If Not Me.ErrorStatus.Equals(.ErrorStatus) Then Return False
                If Not Me.ErrorDetail.Equals(.ErrorDetail) Then Return False
                If Not Me.ErrorTime.Equals(.ErrorTime) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsInitiatorError() As Boolean
            Get
                ' An empty or Nothing InitiatorError is rewritten to "Off" before the test,
                ' because calling .Equals on Nothing would throw. The read therefore changes the
                ' stored text.
                If String.IsNullOrEmpty(myInitiatorError) Then myInitiatorError = COMMON_OFF
                ' String.Equals is ordinal and case-sensitive, so only the exact text "On" returns
                ' True.
                If myInitiatorError.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores only COMMON_ON or COMMON_OFF.
                If Value Then
                    myInitiatorError = COMMON_ON
                Else
                    myInitiatorError = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIpsecErrorInfo

    ''' <summary>
    ''' [Error]要素のコレクションクラス
    ''' </summary>
    <XmlType(TypeName:="IpsecErrorList")> Public Class CIpsecErrorList
        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"

        ''' <summary>
        ''' Explicitly runs the CollectionBase constructor, which sets up the empty backing list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub 'new

#End Region 'コンストラクタ

#Region "コレクションプロパティ"

        ''' <summary>
        ''' Typed indexer; an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CIpsecErrorInfo
            Get
                Return CType(List(index), CIpsecErrorInfo)
            End Get
            Set(ByVal Value As CIpsecErrorInfo)
                List(index) = Value
            End Set
        End Property

#End Region 'コレクションプロパティ

#Region "コレクションメソッド"

        ''' <summary>
        ''' Returns the index where the record was placed. CollectionBase throws
        ''' ArgumentNullException for Nothing, so no slot holds Nothing.
        ''' </summary>
        Public Function Add(ByVal value As CIpsecErrorInfo) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by Object.Equals. CIpsecErrorInfo does not override
        ''' that method, so these calls find a record only by reference.
        ''' </summary>
        Public Function IndexOf(ByVal value As CIpsecErrorInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecErrorInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first reference-equal record. CollectionBase throws ArgumentException if
        ''' none is found.
        ''' </summary>
        Public Sub Remove(ByVal value As CIpsecErrorInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIpsecErrorInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list holding a Copy of each record, in the same order; an empty list copies
        ''' to an empty list.
        ''' </summary>
        Public Function Copy() As CIpsecErrorList
            Dim objInfo As New CIpsecErrorList()

            For i As Integer = 0 To Count - 1

                Call objInfo.Add(Me.Item(i).Copy())
            Next
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive comparison: Nothing or a difference in count returns False, then records
        ''' are compared position by position. For example, lists [A, B] and [B, A] of differing
        ''' records are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpsecErrorList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Count - 1
                ' Uses CIpsecErrorInfo.Equals, so records match by field text, not by reference.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function

#End Region 'コレクションメソッド

    End Class 'CIpsecErrorList

    ''' <summary>
    ''' [IpsecManual]要素パラメータクラス
    ''' </summary>
    <XmlType(TypeName:="IpsecManual")> Public Class CIpsecManual

#Region "メンバ変数"

        ''' <summary>
        ''' The two algorithm sub-objects are created by the constructor and handled through their
        ''' own Copy and Equals.
        ''' </summary>
        Private myEncryptionAlgorithmInfo As CIpsecManualEncryptionAlgorithmInfo
        Private myAhAuthAlgorithmInfo As CIpsecManualAhAuthAlgorithmInfo

        ''' <summary>
        ''' SA index values kept as text; both default to "256" and are compared as strings.
        ''' </summary>
        Private mySaManualRcvSaIndex As String
        Private mySaManualSendSaIndex As String
        ''' <summary>
        ''' Key texts for receiving and sending, for encryption and authentication. They are copied
        ''' and compared as plain strings.
        ''' </summary>
        Private myManualRcvEncKey As String
        Private myManualSendEncKey As String
        Private myManualRcvAuthKey As String
        Private myManualSendAuthKey As String

#End Region 'メンバ変数

#Region "プロパティ"
        ''' <summary>
        '''暗号化プロトコルとアルゴリズム情報
        ''' </summary>
        <XmlElement("EncryptionAlgorithmInfo")> Public Property EncryptionAlgorithmInfo() As CIpsecManualEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement name given here matches the property name, so the element is written as
        ''' AhAuthAlgorithmInfo.
        ''' </summary>
        <XmlElement("AhAuthAlgorithmInfo")> Public Property AhAuthAlgorithmInfo() As CIpsecManualAhAuthAlgorithmInfo
            Get
                Return myAhAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualAhAuthAlgorithmInfo)
                myAhAuthAlgorithmInfo = Value
            End Set
        End Property

        Public Property SaManualRcvSaIndex() As String
            Get
                Return mySaManualRcvSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualRcvSaIndex = Value
            End Set
        End Property

        Public Property SaManualSendSaIndex() As String
            Get
                Return mySaManualSendSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualSendSaIndex = Value
            End Set
        End Property

        Public Property ManualRcvEncKey() As String
            Get
                Return myManualRcvEncKey
            End Get
            Set(ByVal Value As String)
                myManualRcvEncKey = Value
            End Set
        End Property

        Public Property ManualSendEncKey() As String
            Get
                Return myManualSendEncKey
            End Get
            Set(ByVal Value As String)
                myManualSendEncKey = Value
            End Set
        End Property

        Public Property ManualRcvAuthKey() As String
            Get
                Return myManualRcvAuthKey
            End Get
            Set(ByVal Value As String)
                myManualRcvAuthKey = Value
            End Set
        End Property

        Public Property ManualSendAuthKey() As String
            Get
                Return myManualSendAuthKey
            End Get
            Set(ByVal Value As String)
                myManualSendAuthKey = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Creates both sub-objects so Copy and Equals can call through them, sets both SA
            ' indexes to "256", and sets the four key strings to empty text.
            myEncryptionAlgorithmInfo = New CIpsecManualEncryptionAlgorithmInfo()
            myAhAuthAlgorithmInfo = New CIpsecManualAhAuthAlgorithmInfo()
            mySaManualRcvSaIndex = "256"
            mySaManualSendSaIndex = "256"
            myManualRcvEncKey = ""
            myManualSendEncKey = ""
            myManualRcvAuthKey = ""
            myManualSendAuthKey = ""
        End Sub 'Ipsec manual

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecManual
            ' Fills a new instance from this one: the two sub-objects go through their own Copy,
            ' and the six strings are assigned directly.
            Dim objInfo As New CIpsecManual()
            With objInfo
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy
                .SaManualRcvSaIndex = SaManualRcvSaIndex
                .SaManualSendSaIndex = SaManualSendSaIndex
                .ManualRcvEncKey = ManualRcvEncKey
                .ManualSendEncKey = ManualSendEncKey
                .ManualRcvAuthKey = ManualRcvAuthKey
                .ManualSendAuthKey = ManualSendAuthKey
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecManual) As Boolean
            With objInfo
                ' Eight ordered comparisons ending at the first mismatch. objInfo and this
                ' object's fields must not be Nothing.
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) Then Return False
                If Not SaManualRcvSaIndex.Equals(.SaManualRcvSaIndex) Then Return False
                If Not SaManualSendSaIndex.Equals(.SaManualSendSaIndex) Then Return False
                If Not ManualRcvEncKey.Equals(.ManualRcvEncKey) Then Return False
                If Not ManualSendEncKey.Equals(.ManualSendEncKey) Then Return False
                If Not ManualRcvAuthKey.Equals(.ManualRcvAuthKey) Then Return False
                If Not ManualSendAuthKey.Equals(.ManualSendAuthKey) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

    End Class 'CIpsecManual

End Namespace
