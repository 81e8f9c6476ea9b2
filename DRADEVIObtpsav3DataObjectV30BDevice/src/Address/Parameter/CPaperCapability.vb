' Keeps three fax original width flags as Boolean text serialized by XmlSerializer, with Boolean
' wrapper properties hidden from the XML. By default the first flag is "True" and the other two
' are "False"; the constructor and SetDefault each set these same values. Copy returns a new
' instance with the same three strings. Equals compares them ignoring letter case.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPaperCapability

        ''' <summary>
        ''' FaxOriginalWidth1
        ''' </summary>
        Private myFaxOriginalWidth1 As String
        ''' <summary>
        ''' IsFaxOriginalWidth1 reads this text through CBool, which raises InvalidCastException for
        ''' text such as "on".
        ''' </summary>
        Public Property FaxOriginalWidth1() As String
            Get
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth1 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidth2
        ''' </summary>
        Private myFaxOriginalWidth2 As String
        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth2 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidth3
        ''' </summary>
        Private myFaxOriginalWidth3 As String
        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth3 = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' CStr gives "True" and "False". SetDefault repeats these three assignments, so change
            ' both together.
            myFaxOriginalWidth1 = CStr(True)
            myFaxOriginalWidth2 = CStr(False)
            myFaxOriginalWidth3 = CStr(False)
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPaperCapability
            Dim obj As New CPaperCapability
            With obj
                .FaxOriginalWidth1 = FaxOriginalWidth1
                .FaxOriginalWidth2 = FaxOriginalWidth2
                .FaxOriginalWidth3 = FaxOriginalWidth3
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' ToUpper makes each comparison case-insensitive: "True" equals "TRUE". However,
                ' "1" and "True" still differ because text is compared, not Booleans. A Nothing
                ' value on either side raises NullReferenceException.
                If Not FaxOriginalWidth1.ToUpper.Equals(.FaxOriginalWidth1.ToUpper) Then
                    Return False
                End If
                If Not FaxOriginalWidth2.ToUpper.Equals(.FaxOriginalWidth2.ToUpper) Then
                    Return False
                End If
                If Not FaxOriginalWidth3.ToUpper.Equals(.FaxOriginalWidth3.ToUpper) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault()
            ' Restores the constructor's values on this same instance.
            myFaxOriginalWidth1 = CStr(True)
            myFaxOriginalWidth2 = CStr(False)
            myFaxOriginalWidth3 = CStr(False)
        End Sub

    #Region "中間情報"

    #Region "FaxOriginalWidth1フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidth1フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidth1フラグ</returns>
        ''' <remarks>FaxOriginalWidth1フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' XmlIgnore hides these wrappers from the XML. Reading converts the stored text
                ' with CBool, and writing stores CStr(Value), so setting False leaves "False".
                Return CBool(myFaxOriginalWidth1)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth1 = CStr(Value)
            End Set
        End Property
    #End Region

    #Region "FaxOriginalWidth2フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidth2フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidth2フラグ</returns>
        ''' <remarks>FaxOriginalWidth2フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                ' Same conversion for the second flag, so the stored text ends as "True" or
                ' "False" after any set.
                Return CBool(myFaxOriginalWidth2)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth2 = CStr(Value)
            End Set
        End Property
    #End Region

    #Region "FaxOriginalWidth3フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidth3フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidth3フラグ</returns>
        ''' <remarks>FaxOriginalWidth3フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                ' Same conversion for the third flag.
                Return CBool(myFaxOriginalWidth3)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth3 = CStr(Value)
            End Set
        End Property
    #End Region

    #End Region

    End Class
End Namespace
