Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' プレビュー表示
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Preview")> _
    Public Class CPreview

#Region "Constant"
        ''' <summary>
        ''' These are the only two values the boolean view reads and writes. The check is
        ''' case-sensitive, so a stored "on" reads as False.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
#End Region

#Region "Member"
        ''' <summary>
        ''' リアルタイムプレビュー
        ''' </summary>
        ''' <remarks></remarks>
        Private myRealTimePreview As String
#End Region

#Region "Properties"
        ''' <summary>
        ''' リアルタイムプレビュー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RealTimePreview() As String
            Get
                Return myRealTimePreview
            End Get
            Set(ByVal Value As String)
                myRealTimePreview = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティデフォルト値設定
            Me.myRealTimePreview = Common_Off
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPreview
            ' The constructor sets Off first; the copied value then overwrites it, even when it is
            ' Nothing or empty.
            Dim objInfo As CPreview = New CPreview

            With objInfo
                .RealTimePreview = Me.RealTimePreview
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPreview) As Boolean

            ' This is an ordinal, case-sensitive compare. objInfo and this object's
            ' RealTimePreview must not be Nothing.
            With objInfo
                'objInfoのリアルタイムプレビュー設定が、自身のリアルタイムプレビュー設定と異なっていた場合、Falseを返す
                If Not Me.RealTimePreview.Equals(.RealTimePreview) Then Return False
            End With

            Return True

        End Function
#End Region

#Region "Properties(for XML Serialize)"
        ''' <summary>
        ''' This property is not written to XML; only the string RealTimePreview is. Reading it also
        ''' replaces a Nothing or empty value with Off in the field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRealTimePreview() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myRealTimePreview) Then Me.myRealTimePreview = Common_Off
                If Me.myRealTimePreview.Equals(CPreview.Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myRealTimePreview = CPreview.Common_On
                Else
                    Me.myRealTimePreview = CPreview.Common_Off
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
