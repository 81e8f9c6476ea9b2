
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace Address.Parameter

    ''' <summary>
    ''' Jobsend , Fallback 操作 OutputTrayInfo 的物件，
    ''' 包含 Auto 及 OutputTrayID 的設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class COutputTrayInfo
        ''' <summary>
        ''' Auto 設定值
        ''' </summary>
        Private myAuto As String
        ''' <summary>
        ''' OutputTrayID 設定值
        ''' </summary>
        Private myOutputTrayID As String

        ''' <summary>
        ''' Auto 的屬性
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property
        ''' <summary>
        ''' OutputTrayID 的屬性
        ''' </summary>
        Public Property OutputTrayID() As String
            Get
                Return myOutputTrayID
            End Get
            Set(ByVal Value As String)
                myOutputTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' 建構函式
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータが未設定であることを示すため，文字列に空白を代入する
            myAuto = ""
            myOutputTrayID = ""
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTrayInfo
            Dim Info As New COutputTrayInfo
            With Info
                ' Strings are immutable, so copying the references gives an independent copy.
                .AutoInfo = Me.AutoInfo
                .OutputTrayID = Me.OutputTrayID
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. objInfo and both of its strings
                ' must be non-Nothing, or this line throws NullReferenceException.
                If Not (Me.AutoInfo.Equals(.AutoInfo)) Then Return False
                If Not (Me.OutputTrayID.Equals(.OutputTrayID)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
