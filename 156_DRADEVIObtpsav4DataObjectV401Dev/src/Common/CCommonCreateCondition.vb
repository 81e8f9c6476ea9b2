' Holds two strings, an automatic-creation marker and an overwrite-permission flag, with methods
' to duplicate and compare them. Both start empty.
Option Strict On

Namespace Common
''' <summary>
''' AutoInfo
''' </summary>
''' <remarks>定型タイプの全てのインスタンスは、自動生成され、マスク不可。
'''          動的タイプの全てのインスタンスは、自動生成され、マスク可。
'''          動的タイプの全てのインスタンスは、ユーザーの操作によって生成され、マスク可。</remarks>
Public Class CCommonCreateCondition

#Region "プロパティ"

    ''' <summary>
    ''' Backs the AutoInfo property; Copy and Equals go through AutoInfo, so the different field
    ''' name doesn't matter to them.
    ''' </summary>
    Private myAuto As String = ""
    Public Property AutoInfo() As String
        Get
            Return Me.myAuto
        End Get
        Set(ByVal Value As String)
            Me.myAuto = Value
        End Set
    End Property

    ''' <summary>
    ''' 上書き可否フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private myOverWrite As String = ""
    ''' <summary>
    ''' 上書き可否フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property OverWrite() As String
        Get
            Return Me.myOverWrite
        End Get
        Set(ByVal Value As String)
            Me.myOverWrite = Value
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
    Public Function Copy() As CCommonCreateCondition

        ' Plain string assignments yield an independent copy, since strings are immutable.
        Dim cls As New CCommonCreateCondition

        With cls
            .AutoInfo = Me.AutoInfo
            .OverWrite = Me.OverWrite
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

        ' AutoInfo is checked before OverWrite with ordinal String.Equals, so "Yes" and "yes"
        ' differ. Neither objInfo nor either string may be Nothing.
        With objInfo
            If Not (Me.AutoInfo.Equals(.AutoInfo)) Then
                Return False
            End If

            If Not (Me.OverWrite.Equals(.OverWrite)) Then
                Return False
            End If

        End With

        ' Reached only when both strings match.
        Return True

    End Function

#End Region


End Class
End Namespace
