' Holds a single Enable flag as a string that defaults to "On", with a Copy and a typed Equals
' over that one member. CHeaderFooter keeps one of these as a child and calls both methods.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' ジョブ番号 用クラス
	''' </summary>
    Public Class CHeaderFooterJobNumber

#Region "Declaration"
        Private myEnable As String
#End Region

#Region "Field"
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
#End Region
#Region "Constractor"
        ''' <summary>
        ''' The setter accepts any string and Equals compares ordinally, so "On", "on" and "ON" are
        ''' three different values here.
        ''' </summary>
        Public Sub New()
            myEnable = "On"
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CHeaderFooterJobNumber
            ' A fresh instance receives the same immutable string, so the copy shares no mutable
            ' state with the source.
            Dim objResult As New CHeaderFooterJobNumber
            With objResult
                .Enable = Me.Enable
            End With
            Return objResult
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterJobNumber) As Boolean
            'オブジェクト内の項目を比較
            With objInfo
                ' A Nothing objInfo, or a Nothing Enable on this side, raises
                ' NullReferenceException. Nothing only on objInfo's side returns False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
