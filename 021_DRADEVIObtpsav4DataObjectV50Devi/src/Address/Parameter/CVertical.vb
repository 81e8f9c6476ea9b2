' Holds a vertical magnification setting as three serializable strings, and provides copy,
' comparison and reset. Enable is stored as text but read through the Boolean IsEnable, which is
' excluded from XML, so only the string form is written. Equals compares the enable flag as a
' Boolean, Direction as exact text, and Value as a number when both sides parse as numbers.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>垂直（オプティカルシュリンクまたはレポート）</summary>
    ''' <remarks></remarks>
    <XmlType("Vertical")> Public Class CVertical
        ''' <summary>
        ''' Backing text for both Enable and IsEnable. The constructor and SetDefault assign False
        ''' here, which VB stores as the text "False".
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Direction is meant to hold the Top or Bottom constant. The constructor and SetDefault
        ''' leave it empty, so an empty Direction means neither has been chosen.
        ''' </summary>
        Private myDirection As String
        Private myValue As String

        ''' <summary>縦倍率機能 上</summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionTop As String = "Top"

        ''' <summary>縦倍率機能 下</summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

#Region "プロパティ"
        ''' <summary>文字列項目 </summary>
        ''' <remarks>ComComVerticalEnableXXXX</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>文字列項目 </summary>
        ''' <remarks>ComComVerticalDirectionXXXX</remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        ''' <summary>縦倍率値(10 - 1000)(ビット項目数:3桁)</summary>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            Enable = False
            Direction = ""
            Value = ""
        End Sub
#End Region

#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CVertical
            Dim obj As New CVertical

            With obj
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo
                ' Comparing through IsEnable means both objects' Enable text must convert to
                ' Boolean, such as "True" or "False", before the other fields are checked.
                If Me.IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If
                '数値の可能性があるため、数値ならキャストし比較する
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    ' Both sides are parsed and reformatted, so equal numbers written differently
                    ' still match: "10" and "10.0" both become 10, both format as "10", and
                    ' compare equal. If either side is not numeric, such as "" against "10", the
                    ' exact string comparison in the Else branch decides.
                    Dim int As Double = CDbl(Me.Value)
                    If int.ToString.Equals(CDbl(.Value).ToString) = False Then
                        Return False
                    End If
                Else
                    If Me.Value.Equals(.Value) = False Then
                        Return False
                    End If
                End If

                Return True
            End With
        End Function
#End Region

#Region "初期化メソッド"
        ''' <summary>
        ''' 項目に初期値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            Enable = False
            Direction = ""
            Value = ""
        End Sub
#End Region

#Region "公開関数"
        ''' <summary>有効/無効(ビット項目数:1桁)</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
#End Region
    End Class
End Namespace
