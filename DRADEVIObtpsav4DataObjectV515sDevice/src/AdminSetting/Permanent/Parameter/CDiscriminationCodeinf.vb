' Holds one discrimination code as a string; Copy produces a separate object with the same text,
' and Equals compares two objects by that text alone.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    '''   スレーブ用　DiscriminationCodeinfoを表しています
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDiscriminationCodeinf

        '' 識別コード(0-9999)
        Private myDiscriminationCode As String

        ''' <summary>
        ''' 識別コードを設定・取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DiscriminationCode() As String
            Get
                Return myDiscriminationCode
            End Get
            Set(ByVal Value As String)
                ' No range or format check is made, so any string, including Nothing, is stored as
                ' given.
                Me.myDiscriminationCode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at the empty string keeps Equals from failing on a new object whose code
            ' was never set.
            myDiscriminationCode = ""
        End Sub

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDiscriminationCodeinf
            Dim objInfo As New CDiscriminationCodeinf

            With objInfo
                ' Strings are immutable, so sharing the reference still leaves the two objects
                ' independent.
                .DiscriminationCode = Me.DiscriminationCode
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeinf) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "0012" and "12" differ. A
                ' Nothing argument, or a Nothing code on this object, throws instead of returning
                ' False.
                If Not Me.DiscriminationCode.Equals(.DiscriminationCode) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
