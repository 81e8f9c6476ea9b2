' Holds three fax original-width flags as strings so XmlSerializer writes them as text. The
' XmlIgnore Boolean views convert through CBool and CStr on each access. The constructor and
' SetDefault assign the same values, so a new object and a reset one match. Equals compares the
' stored text without regard to case, which is stricter than the Boolean views: "1" and "True"
' both read as True through IsFaxOriginalWidthA4, yet they compare unequal.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    ''' <summary>
    ''' Three Boolean flags kept as text. Only FaxOriginalWidthA4 is on by default.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")> _
    Public Class CPaperCapability

        ''' <summary>
        ''' FaxOriginalWidthA4
        ''' </summary>
        Private myFaxOriginalWidthA4 As String
        ''' <summary>
        ''' Stored as "True" or "False" for XmlSerializer. IsFaxOriginalWidthA4 gives the Boolean view.
        ''' </summary>
        Public Property FaxOriginalWidthA4() As String
            Get
                Return myFaxOriginalWidthA4
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidthA4 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidthB4
        ''' </summary>
        Private myFaxOriginalWidthB4 As String
        ''' <summary>
        ''' Uses the same text form as FaxOriginalWidthA4, and IsFaxOriginalWidthB4 gives its
        ''' Boolean view.
        ''' </summary>
        Public Property FaxOriginalWidthB4() As String
            Get
                Return myFaxOriginalWidthB4
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidthB4 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidthA3
        ''' </summary>
        Private myFaxOriginalWidthA3 As String
        Public Property FaxOriginalWidthA3() As String
            Get
                Return myFaxOriginalWidthA3
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidthA3 = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' CStr(True) stores "True", the text that CBool in the Is* properties reads back.
            myFaxOriginalWidthA4 = CStr(True)
            myFaxOriginalWidthB4 = CStr(False)
            myFaxOriginalWidthA3 = CStr(False)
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
                .FaxOriginalWidthA4 = FaxOriginalWidthA4
                .FaxOriginalWidthB4 = FaxOriginalWidthB4
                .FaxOriginalWidthA3 = FaxOriginalWidthA3
            End With
            ' Assigning to the function name sets the return value. The three fields are immutable
            ' strings, so the copy shares no mutable state with this object.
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
                ' ToUpper makes the match case-insensitive, so "true" equals "TRUE". A Nothing
                ' field on either side throws NullReferenceException.
                If Not FaxOriginalWidthA4.ToUpper.Equals(.FaxOriginalWidthA4.ToUpper) Then
                    Return False
                End If
                If Not FaxOriginalWidthB4.ToUpper.Equals(.FaxOriginalWidthB4.ToUpper) Then
                    Return False
                End If
                If Not FaxOriginalWidthA3.ToUpper.Equals(.FaxOriginalWidthA3.ToUpper) Then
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
            ' Repeats the constructor's assignments, so SetDefault brings an object back to its
            ' newly built state.
            myFaxOriginalWidthA4 = CStr(True)
            myFaxOriginalWidthB4 = CStr(False)
            myFaxOriginalWidthA3 = CStr(False)
        End Sub

    #Region "中間情報"

    #Region "FaxOriginalWidthA4フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidthA4フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidthA4フラグ</returns>
        ''' <remarks>FaxOriginalWidthA4フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidthA4() As Boolean
            Get
                ' CBool throws InvalidCastException on text it cannot read as a Boolean or a
                ' number, such as "yes".
                Return CBool(myFaxOriginalWidthA4)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidthA4 = CStr(Value)
            End Set
        End Property
    #End Region

    #Region "FaxOriginalWidthB4フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidthB4フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidthB4フラグ</returns>
        ''' <remarks>FaxOriginalWidthB4フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidthB4() As Boolean
            Get
                ' The setter stores "True" or "False", the same text form that Equals compares.
                Return CBool(myFaxOriginalWidthB4)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidthB4 = CStr(Value)
            End Set
        End Property
    #End Region

    #Region "FaxOriginalWidthA3フラグ中間情報"
        ''' <summary>
        ''' FaxOriginalWidthA3フラグ中間情報
        ''' </summary>
        ''' <returns>FaxOriginalWidthA3フラグ</returns>
        ''' <remarks>FaxOriginalWidthA3フラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidthA3() As Boolean
            Get
                Return CBool(myFaxOriginalWidthA3)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidthA3 = CStr(Value)
            End Set
        End Property
    #End Region

    #End Region

    End Class
End Namespace
