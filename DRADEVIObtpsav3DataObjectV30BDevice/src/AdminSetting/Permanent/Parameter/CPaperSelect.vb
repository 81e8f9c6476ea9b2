' Holds a pair of free-form strings, Type and SizeCode, for XML serialization under the shared
' parameter namespace. Both start as empty strings, which lets Equals call String.Equals on a
' freshly built instance without a NullReferenceException. Copy builds a new instance from the
' current values, and Equals compares them as exact text.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' 給紙設定(ユーザー設定)パラメータ情報
    ''' Version1.0.0.9 New function Added
    ''' </summary>
    ''' <remarks></remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperSelect

#Region " フィールド "

        ''' <summary>Type</summary>
        Private myType As String

        ''' <summary>SizeCode</summary>
        Private mySizeCode As String

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' Type にアクセスします。
        ''' </summary>
        Public Property Type() As String
            Set(ByVal Value As String)
                ' No validation here: any text, Nothing included, is accepted, and a Nothing
                ' stored here makes a later Equals call on this instance throw.
                Me.myType = Value
            End Set
            Get
                Return Me.myType
            End Get
        End Property

        ''' <summary>
        ''' SizeCode にアクセスします。
        ''' </summary>
        Public Property SizeCode() As String
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
            Get
                Return Me.mySizeCode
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
            ' Empty strings rather than Nothing, so two freshly built instances compare equal.
            Me.myType = ""
            Me.mySizeCode = ""
        End Sub
#End Region

#Region "コピー関数"
        ' ********************************************************************************************
        ''' <summary>
        ''' この Object と同じ値を持つ新しい Object を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Copy() As CPaperSelect
            Dim objInfo As New CPaperSelect
            With objInfo
                ' The new instance's empty defaults are overwritten through the public properties,
                ' and the shared immutable strings keep the copy independent of later assignments
                ' here.
                .Type = Me.Type
                .SizeCode = Me.SizeCode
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
        Public Function Equals(ByVal objInfo As CPaperSelect) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive. Type is checked first, and a mismatch
                ' there returns False without looking at SizeCode. objInfo must not be Nothing.
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
            End With
            ' True only when both strings matched character for character, including the case
            ' where both sides are still empty.
            Return True

        End Function
#End Region
    End Class
End Namespace
