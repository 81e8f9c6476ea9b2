' Holds one header and footer stamp list, created where it is declared. Copy puts the list's own
' Copy result into a new instance, and Equals reports the list's own Equals result for the two
' instances.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf

        ''' <summary>
        ''' The empty constructor relies on this initializer. Without it, HeaderFooterStampList
        ''' would be Nothing, and Copy or Equals would throw when they access it.
        ''' </summary>
        Private myHeaderFooterStampList As New CHeaderFooterStampList

        ''' <summary>
        ''' ヘッダーフッタリストを設定・取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get

            Set(ByVal value As CHeaderFooterStampList)
                myHeaderFooterStampList = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            '初期化
            Dim myObject As New CHeaderFooterInf

            '自己のコピーを作成する。
            With myObject
                ' The new instance's initial list is discarded and replaced by the copied one.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            ' objInfo must not be Nothing. There is only the single list to check.
            Dim myObject As CHeaderFooterInf = objInfo

            With myObject
                'ヘッダーフッタリスト
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


    End Class
End Namespace
