' Holds a base-color setting as two strings, an enable flag and a color name, for XmlSerializer
' under the type name BaseColor. New and SetDefault write the same values, Copy fills a new
' instance, and Equals compares both fields as text.
Namespace Address.Parameter
    ''' <summary>
    ''' 基本色登録設定.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="BaseColor")> _
    Public Class CBaseColor

        Private myEnable As String
        Private myColor As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' CStr(False) stores the text "False"; the color starts as "Red".
            Me.myEnable = CStr(False)
            Me.myColor = "Red"
        End Sub

        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBaseColor

            Dim objReturn As New CBaseColor

            With objReturn

                .Enable = Me.Enable
                .Color = Me.Color

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBaseColor) As Boolean

            ' This is an Overloads, not an Overrides, so calls made through Object still use
            ' reference equality; a Nothing argument raises NullReferenceException.
            With objInfo

                ' Ordinal, case-sensitive comparison, so "False" and "false" count as different.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト設定.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Must match New so that a reset object equals a fresh one under Equals.
            Me.myEnable = CStr(False)
            Me.myColor = "Red"

        End Sub
    End Class
End Namespace
