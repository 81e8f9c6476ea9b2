' Holds scanner image-area settings: three string switches that start as empty strings and a
' nested auto-erase object. Copy assigns the strings directly and duplicates the nested object
' through its own Copy. Equals compares the same four members in the same order and returns False
' at the first difference.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' スキャナー画像領域設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CScannerImageArea
#Region "Properties"
        ''' <summary>
        ''' 自動外周消去
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoOuterErase() As String = ""

        ''' <summary>
        ''' 自動消去
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoErase() As New Parameter.CAutoErase

        ''' <summary>
        ''' 連続調整
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RepeatAdjust() As String = ""

        ''' <summary>
        ''' ADF外周消去設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AdfOuterErase() As String = ""

#End Region

#Region "コンストラクタ"
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region
#Region "Method"
        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   コピーを作成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Copy() As CScannerImageArea
            ' The new instance's own AutoErase is replaced by the copy made from this one.
            Dim objInfo As New CScannerImageArea
            With objInfo
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy()
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return objInfo
        End Function

        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>False:異なる,True:一致</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo must not be Nothing, and the string members on this side must not be
            ' Nothing, since Equals is called on them. The comparison is ordinal, so an empty
            ' string and any non-empty setting count as different values.
            With objInfo
                If Not (Me.AutoOuterErase.Equals(.AutoOuterErase)) Then Return False
                If Not (Me.AutoErase.Equals(.AutoErase)) Then Return False
                If Not (Me.RepeatAdjust.Equals(.RepeatAdjust)) Then Return False
                If Not (Me.AdfOuterErase.Equals(.AdfOuterErase)) Then Return False

            End With
            Return True
        End Function

#End Region
    End Class
End Namespace
