' Records two delete-behaviour flags as strings, one for deleting every instance and one for not
' deleting, with copy and compare helpers. The two values are independent fields, and nothing here
' keeps them consistent, so both or neither may be set.
Option Strict On

Namespace Common
''' <summary>
''' 削除動作フラグ
''' </summary>
''' <remarks></remarks>
Public Class CCommonDeleteFlg

#Region "プロパティ"

    ''' <summary>
    ''' 存在する全てのインスタンスを削除 （ALL削除可能な場合）
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeleteAll As String = ""
    ''' <summary>
    ''' 存在する全てのインスタンスを削除 （ALL削除可能な場合）
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeleteAll() As String
        Get
            Return Me.myDeleteAll
        End Get
        Set(ByVal Value As String)
            Me.myDeleteAll = Value
        End Set
    End Property

    ''' <summary>
    ''' 削除しない（起動時のデフォルト値）
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeleteNo As String = ""
    ''' <summary>
    ''' 削除しない（起動時のデフォルト値）
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeleteNo() As String
        Get
            Return Me.myDeleteNo
        End Get
        Set(ByVal Value As String)
            Me.myDeleteNo = Value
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
    Public Function Copy() As CCommonDeleteFlg

        ' String assignment gives an independent copy because strings are immutable.
        Dim cls As New CCommonDeleteFlg

        With cls
            .DeleteAll = Me.DeleteAll
            .DeleteNo = Me.DeleteNo
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean

        ' DeleteAll is compared first, and a mismatch returns False at once. The comparison is
        ' ordinal, so "1" and " 1" differ, and objInfo must not be Nothing.
        With objInfo
            If Not (Me.DeleteAll.Equals(.DeleteAll)) Then
                Return False
            End If
            If Not (Me.DeleteNo.Equals(.DeleteNo)) Then
                Return False
            End If

        End With

        ' Reached only when both flags match.
        Return True

    End Function

#End Region


End Class
End Namespace
