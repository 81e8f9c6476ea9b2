' Wraps one Parameter.CHeaderFooterStampList, created in the constructor, and forwards Copy and
' Equals to that list's own Copy and Equals.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>ヘッダーフッター設定クラス</summary>
    Public Class CHeaderFooterInf
#Region "Member"
        ''' <summary>ヘッダーフッター</summary>
        Private myHeaderFooterStampList As Parameter.CHeaderFooterStampList
#End Region

#Region "Property"
        ''' <summary>ヘッダーフッター</summary>
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal value As Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The list starts non-null. Copy and Equals dereference it and throw
            ' NullReferenceException if a caller later sets it to Nothing.
            MyClass.HeaderFooterStampList = New Parameter.CHeaderFooterStampList
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CHeaderFooterInf</returns>
        Public Function Copy() As CHeaderFooterInf
            Dim result As New CHeaderFooterInf
            ' Uses the list's Copy rather than giving the result the same list object.
            result.HeaderFooterStampList = MyClass.HeaderFooterStampList.Copy
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the outcome is whatever the list's Equals returns.
                If MyClass.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
