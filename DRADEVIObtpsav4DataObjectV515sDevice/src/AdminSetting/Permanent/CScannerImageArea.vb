' Holds the scanner image-area erase settings as three strings and one nested CAutoErase object.
' Copy builds an independent clone, and Equals checks the same four members, so a fresh clone
' compares equal to its source.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>スキャナ画像領域情報クラス</summary>
    Public Class CScannerImageArea

#Region "Property定義"
        ''' <summary>外枠消し</summary>
        Public Property AutoOuterErase() As String = ""
        ''' <summary>自動消し</summary>
        Public Property AutoErase() As New CAutoErase
        ''' <summary>手動消し領域連続調整</summary>
        Public Property RepeatAdjust() As String = ""
        ''' <summary>ADF原稿時外枠消し</summary>
        Public Property AdfOuterErase() As String = ""
#End Region

#Region "機能"
        ''' <summary>複製作成</summary>
        Public Function Copy() As CScannerImageArea

            ' Strings are immutable, so plain assignment shares nothing mutable. AutoErase goes
            ' through its own Copy, so changing the clone's nested object leaves the source
            ' untouched.
            Dim objInfo As New CScannerImageArea
            With objInfo

                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy()
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase

            End With
            Return objInfo

        End Function

        ''' <summary>インスタンスの内容比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

            ' Declared with Overloads, so it runs only for an argument typed CScannerImageArea. A
            ' Nothing argument throws on the first member access. The checks stop at the first
            ' member that differs, and string members compare case-sensitively.
            With objInfo

                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False

            End With

            Return True

        End Function
#End Region

    End Class

End Namespace
