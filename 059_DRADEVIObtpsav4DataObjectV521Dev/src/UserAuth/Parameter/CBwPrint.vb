' Holds the black-and-white print limit options as three texts for XML under the type name
' BwPrint: whether the limit is on, the print flag and the limit count. XmlIgnore properties give
' Boolean and Integer views through VB's string conversions, so LimitOn and Print need Boolean
' text and Limit needs numeric text for those views. Copy clones the three strings. Equals
' compares the flags ignoring case and the count exactly.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' 白黒「印刷」制限オプション(ログ情報)
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BwPrint")> _
    Public Class CBwPrint

#Region "Member"

        Private myLimitOn As String = "False"
        Private myPrint As String = "False"
        ''' <summary>
        ''' Starts as '0', while SetDefault stores ''. Both read as LimitValue 0, yet Equals treats
        ''' them as different.
        ''' </summary>
        Private myLimit As String = "0"

#End Region


#Region "Property"

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal Value As String)
                myPrint = Value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製されたクラス</returns>
        Public Function Copy() As CBwPrint

            Dim NewInfo As CBwPrint = New CBwPrint

            With NewInfo
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CBwPrint) As Boolean

            Dim Info As CBwPrint = objInfo

            ' ToLower on both sides lets 'True' match 'true'. Nothing on either side throws
            ' NullReferenceException.
            If Not Me.LimitOn.ToLower.Equals(Info.LimitOn.ToLower) Then Return False
            If Not Me.Print.ToLower.Equals(Info.Print.ToLower) Then Return False
            ' The count is compared as exact text, so '5' and '05' differ.
            If Not Me.Limit.Equals(Info.Limit) Then Return False

            Return True
        End Function

#End Region

        ''' <summary>
        ''' デフォルトにセット
        ''' </summary>
        Public Sub SetDefault()
            ' Assigning Boolean False to these String fields stores the text 'False', the same as
            ' the initial values.
            myLimitOn = False
            myPrint = False
            myLimit = ""
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Converts the text: 'True' or 'False' in any case works, numeric text converts
                ' with non-zero as True, and other text such as 'On' throws InvalidCastException.
                Return myLimitOn
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return myPrint
            End Get
            Set(ByVal Value As Boolean)
                myPrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Empty or non-numeric text reads as 0 instead of throwing.
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                ' Stores the decimal text of the number, so 25 becomes '25'.
                myLimit = Value
            End Set
        End Property

    End Class
End Namespace
