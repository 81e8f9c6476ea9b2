' Holds scanner image-area options: three string settings that start empty and one nested
' auto-erase object. It supports deep copying and member-wise comparison. Copy and Equals handle
' the same four members in the same order. They call CAutoErase's own methods for the nested
' object, and use assignment and ordinal string comparison for the rest.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CScannerImageArea

#Region "Variable"
    ''' <summary>自動原稿消去</summary>
    Private myAutoOuterErase As String = ""
    ''' <summary>オートイレース</summary>
    Private myAutoErase As CAutoErase = New CAutoErase()
    ''' <summary>自動切り出し反復補正</summary>
    Private myRepeatAdjust As String = ""
    ''' <summary>原稿外消去</summary>
    Private myAdfOuterErase As String = ""
#End Region

#Region "Property"
    ''' <summary>自動原稿消去</summary>
    Public Property AutoOuterErase() As String
        Get
            Return myAutoOuterErase
        End Get
        Set(ByVal value As String)
            ' Values are stored unchecked. The empty default compares equal only to another empty
            ' string, and storing Nothing here makes Equals on this instance throw at this member.
            myAutoOuterErase = value
        End Set
    End Property
    ''' <summary>オートイレース</summary>
    Public Property AutoErase() As CAutoErase
        Get
            Return myAutoErase
        End Get
        Set(ByVal value As CAutoErase)
            myAutoErase = value
        End Set
    End Property
    ''' <summary>自動切り出し反復補正</summary>
    Public Property RepeatAdjust() As String
        Get
            Return myRepeatAdjust
        End Get
        Set(ByVal value As String)
            myRepeatAdjust = value
        End Set
    End Property
    ''' <summary>原稿外消去</summary>
    Public Property AdfOuterErase() As String
        Get
            Return myAdfOuterErase
        End Get
        Set(ByVal value As String)
            myAdfOuterErase = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' オブジェクトの内容をコピーする
    ''' </summary>
    Public Function Copy() As CScannerImageArea

        ' Only AutoErase needs its own Copy. The three strings can be assigned directly because
        ' strings are immutable, so the copy shares no changeable state with this instance.
        Dim objInfo As New CScannerImageArea()
        With objInfo

            .AutoOuterErase = Me.AutoOuterErase
            .AutoErase = Me.AutoErase.Copy()
            .RepeatAdjust = Me.RepeatAdjust
            .AdfOuterErase = Me.AdfOuterErase
        End With
        Copy = objInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較する
    ''' </summary>
    Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

        ' objInfo must not be Nothing, and the first differing member ends the check with False.
        ' For two fresh instances the three empty strings match, so the result rests on
        ' CAutoErase.Equals alone.
        With objInfo

            If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then
                Return False
            End If
            If Me.AutoErase.Equals(.AutoErase) = False Then
                Return False
            End If
            If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then
                Return False
            End If
            If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then
                Return False
            End If

        End With

        Return True

    End Function
#End Region

End Class
End Namespace
