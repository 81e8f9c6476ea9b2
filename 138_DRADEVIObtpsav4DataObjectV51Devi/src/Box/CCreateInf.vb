' Records a box's creator as a user name, a creator name and a time object, serialized to XML in
' the DataObjectV51.Device.Box namespace. CBoxInfo holds one of these, copies it through Copy,
' compares it through Equals, and writes its UserName into the owner column of its data record.
' Here the two names are handled as text, and the time is passed to Common.CCommonTime's own Copy
' and Equals.
Namespace Box
    ''' <summary>
    ''' 作成者情報
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> _
    Public Class CCreateInf

        Private myUserName As String
        Private myCreatorName As String
        Private myTime As Common.CCommonTime

#Region "プロパティ"

        ''' <summary>ユーザーID</summary>
        ''' <value>value</value>
        ''' <returns>ユーザーID</returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        ''' <summary>作成者名</summary>
        ''' <value>value</value>
        ''' <returns>作成者名</returns>
        ''' <remarks></remarks>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal value As String)
                myCreatorName = value
            End Set
        End Property
        ''' <summary>作成日時</summary>
        ''' <value>value</value>
        ''' <returns>作成日時</returns>
        ''' <remarks></remarks>
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myTime = value
            End Set
        End Property

#End Region

#Region "コンストラクタ、デストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings and a new time object keep Copy and Equals from meeting Nothing on an
            ' instance built by this constructor.
            myUserName = ""
            myCreatorName = ""
            myTime = New Common.CCommonTime
        End Sub
#End Region

#Region "インスタンスメソッド"


        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf
            Dim objCopy As New CCreateInf

            With objCopy
                .UserName = UserName
                .CreatorName = CreatorName
                ' Stores whatever CCommonTime.Copy returns instead of the same reference. Time
                ' must not be Nothing here.
                .Time = Time.Copy
            End With
            Return objCopy

        End Function


        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must be non-Nothing because its members are read directly. The names are
            ' compared first, ordinally and case-sensitively, and the first mismatch returns False
            ' before the time objects are compared.
            With objInfo
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.CreatorName.Equals(.CreatorName) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
