' Holds a range as two strings, a start position and a count, with copy and compare helpers.
' CCommonObtainCondition uses it for both its offset and index ranges. The values are never
' parsed, so nothing checks that they are numbers or non-negative.
Option Strict On

Namespace Common
''' <summary>
''' offsetRange
''' </summary>
''' <remarks></remarks>
Public Class CCommonOffsetRange

#Region "プロパティ"

    ''' <summary>
    ''' 取得開始位置(start)
    ''' </summary>
    ''' <remarks></remarks>
    Private myStart As String = ""
    ''' <summary>
    ''' 取得開始位置(start)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Start() As String
        Get
            Return Me.myStart
        End Get
        Set(ByVal Value As String)
            Me.myStart = Value
        End Set
    End Property

    ''' <summary>
    ''' 取得個数(length)
    ''' </summary>
    ''' <remarks></remarks>
    Private myLength As String = ""
    ''' <summary>
    ''' 取得個数(length)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Length() As String
        Get
            Return Me.myLength
        End Get
        Set(ByVal Value As String)
            Me.myLength = Value
        End Set
    End Property


#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonOffsetRange

        ' Plain assignment of the two immutable strings gives an independent copy.
        Dim cls As New CCommonOffsetRange

        With cls
            .Start = Me.Start
            .Length = Me.Length
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean

        ' Start is checked before Length with ordinal String.Equals. Start "0" Length "10" against
        ' the same pair is True, but "00" for Start returns False at once. objInfo must not be
        ' Nothing.
        With objInfo
            If Not (Me.Start.Equals(.Start)) Then
                Return False
            End If
            If Not (Me.Length.Equals(.Length)) Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region


End Class
End Namespace
