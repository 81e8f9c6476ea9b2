' Holds four scanner read-area settings: three free strings that start empty and one CAutoErase
' object. Copy duplicates the object member through its own Copy and takes the strings by
' reference. Equals compares the four members in declaration order and exits with False at the
' first difference.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' スキャナ読み取り領域設定データクラス
    ''' </summary>
    Public Class CScannerImageArea

#Region "Variable"

        ''' <summary>
        ''' The strings start empty rather than Nothing, so Equals can call String.Equals on them
        ''' for a new instance. Assigning Nothing through a setter makes Equals throw when this
        ''' instance's value is read.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>
        ''' Created with the instance so that Copy and Equals have an object to call Copy and Equals
        ''' on.
        ''' </summary>
        Private myAutoErase As New CAutoErase
        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""

#End Region

#Region "Property"

        ''' <summary>
        ''' CCD　自動原稿挿入設定
        ''' </summary>
        Public Property AutoOuterErase() As String
            Get
                Return Me.myAutoOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAutoOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' セット
        ''' </summary>
        Public Property AutoErase() As CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                Me.myAutoErase = value
            End Set
        End Property

        ''' <summary>
        ''' 読取リピート時の調整
        ''' </summary>
        Public Property RepeatAdjust() As String
            Get
                Return Me.myRepeatAdjust
            End Get
            Set(ByVal value As String)
                Me.myRepeatAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' 自動原稿挿入設定　(ＡＤＦ)
        ''' </summary>
        Public Property AdfOuterErase() As String
            Get
                Return Me.myAdfOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAdfOuterErase = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            'ない
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' インスタンスコピーを生成する
        ''' </summary>
        ''' <returns>複製したインスタンス</returns>
        Public Function Copy() As CScannerImageArea
            Dim objInfo As New CScannerImageArea

            With objInfo
                'プロパティごとにコピー
                .AutoOuterErase = Me.AutoOuterErase
                ' This is the only member taken through a Copy call; the other three are immutable
                ' strings and are shared safely by reference.
                .AutoErase = Me.AutoErase.Copy()
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With

            Copy = objInfo
        End Function

        ''' <summary>
        ''' 引数のオブジェクトと内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True：一致、False：不一致</returns>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' Passing Nothing raises a NullReferenceException at the first member access. Each
            ' Exit Function returns the value just assigned to Equals, which is False.
            With objInfo
                ' CCD　自動原稿挿入設定
                If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then

                    ' String.Equals is ordinal and case-sensitive, so "On" and "ON" count as a
                    ' mismatch here.
                    Equals = False
                    Exit Function
                End If

                'セット
                If Me.AutoErase.Equals(.AutoErase) = False Then

                    Equals = False
                    Exit Function
                End If

                ' 読取リピート時の調整
                If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then

                    Equals = False
                    Exit Function
                End If

                ' 自動原稿挿入設定　(ＡＤＦ)
                If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then

                    Equals = False
                    Exit Function
                End If
            End With

            ' Reached only when all four members have matched.
            Equals = True
        End Function
#End Region

    End Class
End Namespace
