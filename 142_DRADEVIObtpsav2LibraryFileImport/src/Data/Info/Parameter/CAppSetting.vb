' Holds a start point and a maximum display-row value that the application sets for the import
' screens. Neither value is checked when stored.
Imports System.Drawing

Namespace Data.Info.Parameter

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' ファイルインポートライブラリをリサイズする際の値を定義するクラス
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Friend Class CAppSetting

        ''' <summary>開始点を表す POINT 構造体。</summary>
        Private myPoint As Point

        ''' <summary>最大表示行に関する値を表す。</summary>
        Private myFormMaxPage As Integer

#Region "プロパティ"

        ''' <summary>
        ''' 開始点を表す POINT 構造体を
        ''' 設定・取得します。
        ''' </summary>
        ''' <value>POINT 構造体</value>
        Friend Property Point() As Point
            Set(ByVal Value As Point)
                myPoint = Value
            End Set
            Get
                ' Point is a structure, so callers get a copy back. Changing the stored point
                ' needs a new Point assigned through the setter.
                Return myPoint
            End Get
        End Property

        ''' <summary>最大表示行に関する値を設定・取得します。</summary>
        ''' <value>最大表示行に関する値</value>
        Friend Property FormMaxPage() As Integer
            Set(ByVal Value As Integer)
                ' Starts at 0 and accepts any Integer, including negative values.
                myFormMaxPage = Value
            End Set
            Get
                Return myFormMaxPage
            End Get
        End Property

#End Region

    End Class
End Namespace
