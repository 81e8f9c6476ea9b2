' Defines small value objects for user authentication parameters: an ordered list of three-group
' pattern entries, a Copy/Scan pattern selection whose values are named by constants, and NDS and
' NTLM account details. Each entry class fills its string fields in the constructor, builds a new
' instance field by field in Copy, and offers a typed Equals overload that compares fields in
' order and returns False at the first difference. CPatternList wraps CollectionBase so that its
' items are typed as CPatternSetting, and its Copy and Equals walk the items by index.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting

Namespace UserAuth.Parameter

    ''' <summary>
    ''' PatternList
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute("PatternList")> _
    Public Class CPatternList
        Inherits System.Collections.CollectionBase

        ''Tips:Generators : System.Xml.Serialization.XmlElementAttribute ベースクラスから取得すること
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The getter converts the untyped CollectionBase entry to CPatternSetting. An index
        ''' outside 0 to Count - 1 raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPatternSetting
            Get
                Return List(index)
            End Get
            Set(ByVal value As CPatternSetting)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position the item was stored at, which equals the old Count; on an empty
        ''' list the first Add returns 0. CollectionBase rejects Nothing by default with
        ''' ArgumentNullException, so the list holds no Nothing entries for Copy to trip on.
        ''' </summary>
        Public Function Add(ByVal value As CPatternSetting) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which matches by Object.Equals.
        ''' CPatternSetting only adds a typed Equals overload, so these find the same instance, not
        ''' another entry with equal group strings.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPatternSetting) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPatternSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Only the first matching instance is removed. CollectionBase raises ArgumentException
        ''' when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CPatternSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPatternSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPatternList
            ' Each entry is duplicated with CPatternSetting.Copy, so the new list holds new
            ' pattern objects in the same order, and editing entries in one list leaves the other
            ' untouched.
            Dim local As New CPatternList

            For cnt As Integer = 0 To Me.Count - 1
                local.Add(Me.Item(cnt).Copy())
            Next

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPatternList) As Boolean

            ' Lists are equal only when their counts match and the entries at each index are
            ' equal, so order matters: [A, B] and [B, A] compare unequal. Two empty lists compare
            ' equal.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' The comparison runs on objInfo's entry with Me's entry as the argument.
                ' CPatternSetting.Equals compares the same three strings either way, so the
                ' direction does not change the result while no group is Nothing.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then Return False
            Next

            Return True

        End Function

    End Class

    ''' <summary>
    ''' PatternSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPatternSetting
        ''' <summary>
        ''' The three group strings start as empty strings in the constructor, which Equals relies
        ''' on because it calls Group1.Equals and the others directly.
        ''' </summary>
        Private myGroup1 As String
        Private myGroup2 As String
        Private myGroup3 As String

        ''' <summary>
        ''' Group1
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group1")> _
            Public Property Group1() As String
            Get
                Return myGroup1
            End Get
            Set(ByVal value As String)
                myGroup1 = value
            End Set
        End Property

        ''' <summary>
        ''' Group2
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group2")> _
            Public Property Group2() As String
            Get
                Return myGroup2
            End Get
            Set(ByVal value As String)
                myGroup2 = value
            End Set
        End Property

        ''' <summary>
        ''' Group3
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group3")> _
            Public Property Group3() As String
            Get
                Return myGroup3
            End Get
            Set(ByVal value As String)
                myGroup3 = value
            End Set
        End Property

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myGroup1 = ""
            myGroup2 = ""
            myGroup3 = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPatternSetting
            ' Strings are immutable, so assigning them is enough to make the copy independent of
            ' this instance.
            Dim local As New CPatternSetting

            With local
                .Group1 = Me.Group1
                .Group2 = Me.Group2
                .Group3 = Me.Group3
            End With

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPatternSetting) As Boolean

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive. A group
            ' set to Nothing on this side throws, while Nothing on the other side just gives
            ' False.
            With objInfo
                If Not Me.Group1.Equals(.Group1) Then Return False
                If Not Me.Group2.Equals(.Group2) Then Return False
                If Not Me.Group3.Equals(.Group3) Then Return False

                Return True

            End With
        End Function

    End Class

    ''' <summary>
    ''' PatternSettingSelect
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPatternSettingSelect
        ''' <summary>
        ''' Both selections start as Select_Basic in the constructor, so two freshly created
        ''' instances compare equal.
        ''' </summary>
        Private myCopy As String
        Private myScan As String

        ''' <summary>
        ''' Select_Full
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Full As String = "Full"

        ''' <summary>
        ''' Select_Standard
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Standard As String = "Standard"

        ''' <summary>
        ''' Select_Basic
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Basic As String = "Basic"

        ''' <summary>
        ''' Select_Custom1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Custom1 As String = "Custom1"

        ''' <summary>
        ''' Select_Custom2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Custom2 As String = "Custom2"

        ''' <summary>
        ''' Select_Custom3
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Select_Custom3 As String = "Custom3"

        ''' <summary>
        ''' ForCopy
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Copy")> _
            Public Property ForCopy() As String
            Get
                ' Serialized under the element name Copy, since the property itself cannot be
                ' named Copy in a class that already has a Copy method.
                Return myCopy
            End Get
            Set(ByVal value As String)
                ' Any string is stored; nothing limits it to the Select_ constants. Equals
                ' compares the text exactly, so basic differs from Basic.
                myCopy = value
            End Set
        End Property

        ''' <summary>
        ''' Scan
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Scan() As String
            Get
                ' Scan has no XmlElement attribute, so XmlSerializer writes it under the property
                ' name Scan.
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myCopy = Select_Basic
            myScan = Select_Basic
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPatternSettingSelect
            Dim local As New CPatternSettingSelect

            With local
                .ForCopy = Me.ForCopy
                .Scan = Me.Scan
            End With

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPatternSettingSelect) As Boolean

            With objInfo
                If Not Me.ForCopy.Equals(.ForCopy) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False

                Return True

            End With
        End Function

    End Class

    ''' <summary>
    ''' Ndsアカウント情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("NdsInfo")> _
    Public Class CNdsInfo

        ''' <summary>
        ''' Both NDS strings start as empty strings, so Copy and Equals can use them without null
        ''' checks.
        ''' </summary>
        Private myNdsTree As String     'NdsInfo/@NdsTree
        Private myNdsContext As String  'NdsInfo/@NdsContext

        ''' <summary>
        ''' NdsTree
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal value As String)
                myNdsTree = value
            End Set
        End Property

        ''' <summary>
        ''' NdsContext
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal value As String)
                myNdsContext = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myNdsTree = ""
            myNdsContext = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNdsInfo
            Dim local As New CNdsInfo

            With local
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
            End With

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNdsInfo) As Boolean
            ' Compares NdsTree, then NdsContext, ordinal and case-sensitive; objInfo must not be
            ' Nothing.
            With objInfo
                If Not Me.NdsTree.Equals(.NdsTree) Then Return False
                If Not Me.NdsContext.Equals(.NdsContext) Then Return False

                Return True
            End With
        End Function
    End Class

    ''' <summary>
    ''' Ntlmアカウント情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("NtlmInfo")> _
    Public Class CNtlmInfo

        Private myNtlmDomain As String  'NtlmInfo/@NtlmDomain

        ''' <summary>
        ''' NtlmDomain
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal value As String)
                myNtlmDomain = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The domain starts empty, so a new instance is never holding Nothing when Equals
            ' calls NtlmDomain.Equals.
            myNtlmDomain = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNtlmInfo
            Dim local As New CNtlmInfo

            With local
                .NtlmDomain = Me.NtlmDomain
            End With

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNtlmInfo) As Boolean
            With objInfo
                ' Equality rests on the domain string alone, compared exactly, so DOMAIN and
                ' domain are unequal.
                If Not Me.NtlmDomain.Equals(.NtlmDomain) Then Return False

                Return True
            End With
        End Function
    End Class
End Namespace
