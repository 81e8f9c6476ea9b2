' Holds a sensor's color space as one string that defaults to FullColor. Copy and Equals work over
' that string, and a read-only IsColor tests for the FullColor value. Because IsColor is
' read-only, XmlSerializer does not write it.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    Public Class CSensor
        ''' <summary>
        ''' This private constant is both the constructor's default and the only value for which
        ''' IsColor returns True.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal value As String)
                Me.myColorSpace = value
            End Set
        End Property

        Public Sub New()
            ''--- パラメータ初期化 ------------------------------
            Me.myColorSpace = COLORSPACE_COLOR
        End Sub

        Public Function Copy() As CSensor
            Dim objInfo As New CSensor
            With objInfo
                .ColorSpace = Me.ColorSpace
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares only ColorSpace, ordinally and case-sensitively; objInfo and this instance's
        ''' ColorSpace must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                ' 全てのプロパティが等しいかチェック
                If Not Me.ColorSpace.Equals(.ColorSpace) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>カラー設定を返す</summary>
        ''' <remarks>本クラスで保持できるカラー設定に該当するか返します。</remarks>
        ''' <returns>カラーセンサーに該当する場合True</returns>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and empty are handled first and both give False, so the comparison below
                ' never sees them.
                If Me.myColorSpace Is Nothing OrElse
                   "".Equals(Me.myColorSpace) Then
                    Return False
                End If

                ' フルカラー
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    ' Matching is exact and case-sensitive: FullColor returns True, but fullcolor
                    ' does not.
                    Return True
                End If

                Return False
            End Get
        End Property
    End Class
End Namespace
