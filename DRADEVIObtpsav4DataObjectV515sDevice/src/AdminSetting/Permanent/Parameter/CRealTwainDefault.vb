Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' リアルTWAINのデフォルト設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="RealTwainDefault")> _
    Public Class CRealTwainDefault
#Region "Member"
        ''' <summary>
        ''' パネル自動解除
        ''' </summary>
        ''' <remarks></remarks>
        Private myPanelLockTimeOut As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        '''  パネル自動解除
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PanelLockTimeOut() As String
            Get
                Return myPanelLockTimeOut
            End Get
            Set(ByVal Value As String)
                myPanelLockTimeOut = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRealTwainDefault
            ' The timeout is kept as text and copied as is; no numeric range is checked here.
            Dim objInfo As CRealTwainDefault = New CRealTwainDefault
            With objInfo
                .PanelLockTimeOut = Me.PanelLockTimeOut
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean
            ' This is the only setting, compared as text, so "30" and "030" differ because no
            ' number is parsed. objInfo must not be Nothing.
            With objInfo
                If Not Me.PanelLockTimeOut.Equals(.PanelLockTimeOut) Then Return False
            End With

            Return True

        End Function
#End Region

    End Class


End Namespace
