' Holds scanner image area settings: three text options, AutoOuterErase, RepeatAdjust and
' AdfOuterErase, which start as empty strings, and one AutoErase parameter object. Copy reuses the
' strings and calls AutoErase.Copy. Equals compares the four members in field order and returns
' False at the first difference.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' スキャナー画像エリアデータアクセスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CScannerImageArea

#Region "Members"
        ''' <summary>
        ''' The empty-string defaults let Equals call String.Equals on a new object; a setter given
        ''' Nothing would make that call throw NullReferenceException.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>
        ''' AutoErase is the only object member, so it is the only one Copy duplicates through a
        ''' Copy method.
        ''' </summary>
        Private myAutoErase As New Parameter.CAutoErase
        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""
#End Region

#Region "Propaties"
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property
        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As Parameter.CAutoErase)
                myAutoErase = value
            End Set
        End Property
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerImageArea
            Dim objCopy As New CScannerImageArea
            With objCopy
                ' Strings are immutable, so sharing the same reference cannot let a later change
                ' on one object show in the other.
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                ' Comparison is ordinal, so "" and Nothing differ: with "" here and Nothing in
                ' objInfo, "".Equals(Nothing) is False and the method returns False.
                If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
                If Me.AutoErase.Equals(.AutoErase) = False Then Return False
                If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then Return False
                If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
