' Holds an on/off flag as text together with a free-form string, both written as XML elements
' through their public properties. The constructor starts with the flag as "False" and the code
' empty. Copy produces an independent instance with the same text, and Equals compares both values
' exactly. There is no Boolean accessor here, unlike COverTime and CPaperCapability, so callers
' read and write the flag as literal text.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' PBX(構内交換機)パラメータ情報
    ''' Version1.0.0.8 New function Added
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPbx

#Region " フィールド "

        ''' <summary>PBX(構内交換機)設定情報</summary>
        Private myEnable As String

        ''' <summary>外線発信番号 </summary>
        Private myOutlineAccessCode As String

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' PBX(構内交換機)設定情報にアクセスします。
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                ' Stored exactly as given: nothing limits it to "True" or "False", so any text
                ' round-trips through XML unchanged.
                Me.myEnable = Value
            End Set
            Get
                Return Me.myEnable
            End Get
        End Property

        ''' <summary>
        ''' 外線発信番号 にアクセスします。
        ''' </summary>
        Public Property OutlineAccessCode() As String
            Set(ByVal Value As String)
                Me.myOutlineAccessCode = Value
            End Set
            Get
                Return Me.myOutlineAccessCode
            End Get
        End Property

#End Region

#Region "コンストラクター"
        ' ********************************************************************************************
        ''' <summary>
        ''' プロパティの初期化
        ''' </summary>
        ' ********************************************************************************************
        Public Sub New()
            ' Uses the same "False" spelling as the other classes' defaults, so equality against
            ' another default instance holds.
            Me.myEnable = "False"
            Me.myOutlineAccessCode = ""
        End Sub
#End Region

#Region "コピー関数"
        ' ********************************************************************************************
        ''' <summary>
        ''' この Object と同じ値を持つ新しい Object を作成します。
        ''' </summary>
        ''' <returns>このインスタンスのコピー</returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Copy() As CPbx
            Dim objInfo As New CPbx
            With objInfo
                ' Strings are immutable, so sharing the references gives the copy values that
                ' later assignments here cannot change.
                .Enable = Me.Enable
                .OutlineAccessCode = Me.OutlineAccessCode
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"
        ' ********************************************************************************************
        ''' <summary>
        ''' 値が等しいかどうかを判断します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:等しい、False:異なる</returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Equals(ByVal objInfo As CPbx) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive: Enable "False" against "false" returns
                ' False. objInfo and both of this instance's strings must be non-Nothing, or a
                ' NullReferenceException is raised.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.OutlineAccessCode.Equals(.OutlineAccessCode) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
