' Holds a scanner sensor's color space as a string that starts as "FullColor", and derives from it
' whether the scanner is color. Copy and Equals both work on that single string. Copy builds a
' fresh instance and assigns the value to it. Equals compares the value ordinally and
' case-sensitively. IsColor reads the field directly and is true only for an exact match with the
' constant.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Sensor要素を定義したクラス
    ''' </summary>
    Public Class CSensor
#Region "定数定義"
        ''' <summary>
        ''' ColorSpaceのカラー定数
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ColorSpace
        ''' </summary>
        Private myColorSpace As String = COLORSPACE_COLOR
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCSensorクラス</returns>
        Public Function Copy() As CSensor
            Dim tmp As CSensor = New CSensor
            tmp.ColorSpace = Me.ColorSpace
            Return tmp
        End Function

        ''' <summary>
        ''' 他のCSensorクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCSensorクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            ' Requires objInfo and this instance's ColorSpace to be non-Nothing, otherwise a
            ' NullReferenceException is raised; "FullColor" and "fullcolor" compare unequal.
            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' スキャナがカラーか
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If Me.myColorSpace Is Nothing Then
                    Return False
                End If
                If "".Equals(Me.myColorSpace) Then
                    Return False
                End If

                ' Exact, case-sensitive match: "FullColor" gives True, while "fullcolor" or any
                ' other text gives False.
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class

End Namespace
