' Keeps one custom pattern: an enable text of On or Off, a name, a function type and a
' CPatternList. Each instance receives a fresh empty list in its constructor. Copy transfers the
' texts and takes the list's own Copy. Equals compares the texts ordinally before deferring to the
' list's Equals. IsEnable presents the enable text as a Boolean and is excluded from XML, so
' Enable holds the stored value.
Namespace UserAuth.Parameter
    Public Class CCustomPatternSettingDetail

#Region "Member"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Off at construction, so IsEnable reads False until set.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myName As String = String.Empty
        Private myPatternList As CPatternList
        ''' <summary>
        ''' Backs FunctionType; the XML element is named after the property.
        ''' </summary>
        Private myFunction As String = ""
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property PatternList() As CPatternList
            Get
                Return myPatternList
            End Get
            Set(ByVal Value As CPatternList)
                myPatternList = Value
            End Set
        End Property
        Public Property FunctionType() As String
            Get
                Return myFunction
            End Get
            Set(ByVal value As String)
                myFunction = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.new()
            ' Copy and Equals access this list without checking for Nothing, so a list set to
            ' Nothing makes both throw.
            myPatternList = New CPatternList
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製されたクラス</returns>
        Public Function Copy() As CCustomPatternSettingDetail

            Dim NewInfo As CCustomPatternSettingDetail = New CCustomPatternSettingDetail()

            With NewInfo
                .Enable = Me.Enable
                .Name = Me.Name
                .FunctionType = Me.FunctionType
                ' Discards the empty list the new instance's constructor made and uses the source
                ' list's Copy.
                .PatternList = Me.PatternList.Copy
            End With

            Return NewInfo
        End Function
        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CCustomPatternSettingDetail) As Boolean

            Dim Info As CCustomPatternSettingDetail = objInfo
            ' Ordinal, case-sensitive comparison, so 'on' and 'On' differ. A Nothing text on this
            ' side throws NullReferenceException.
            If Not Me.Enable.Equals(Info.Enable) Then Return False
            If Not Me.Name.Equals(Info.Name) Then Return False
            If Not Me.FunctionType.Equals(Info.FunctionType) Then Return False
            If Not Me.PatternList.Equals(Info.PatternList) Then Return False
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' True only for text equal to On; empty, Nothing or other spellings give False,
                ' and the setter writes On or Off only.
                If myEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
