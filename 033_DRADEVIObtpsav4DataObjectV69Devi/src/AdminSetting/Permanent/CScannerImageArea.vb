' Holds scanner image-area settings: three string values and one nested automatic-erase parameter
' object. Copy and Equals handle them as a unit, calling the nested object's own Copy and Equals
' and handling the strings directly.
Imports System
Imports System.Xml.Serialization
Imports DataObjects.DataObjectInterface

Namespace AdminSetting.Permanent

    Public Class CScannerImageArea

        ''' <summary>
        ''' 自動消去時外枠消し
        ''' </summary>
        Public Property AutoOuterErase As String = ""

        ''' <summary>
        ''' 自動面検知消し
        ''' </summary>
        Public Property AutoErase As Parameter.CAutoErase = New Parameter.CAutoErase

        ''' <summary>
        ''' These strings start empty rather than Nothing. A freshly built instance can therefore be
        ''' compared by Equals while all of its string members are set.
        ''' </summary>
        Public Property RepeatAdjust As String = ""
        Public Property AdfOuterErase As String = ""

#Region "ダウンロード処理"
        Public Function Copy() As CScannerImageArea
            Dim objInfo As New CScannerImageArea
            With objInfo
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first differing member. Strings are compared ordinally, so an empty
        ''' value and any set value differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then
                    Return False
                End If
                If Not Me.AutoErase.Equals(.AutoErase) Then
                    Return False
                End If
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then
                    Return False
                End If
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
