' Groups a horizontal and a vertical adjustment and forwards copying, comparison and reset to each
' of them, horizontal first. Both parts are created with the instance, so these methods work on a
' new object without setup.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    ''' <summary>
    ''' 位置調整情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Device_Parameter_User_Printer_PositionAdjustに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CPositionAdjust

#Region "Membars"

        Private myHorizontal As CHorizontal = New CHorizontal()
        Private myVertical As CVertical = New CVertical()

#End Region

#Region "Property"

        Public Property Horizontal() As CHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CHorizontal)
                ' Stores the given reference as is; Nothing here makes Copy, Equals and SetDefault
                ' fail with NullReferenceException.
                myHorizontal = Value
            End Set
        End Property

        Public Property Vertical() As CVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CVertical)
                myVertical = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPositionAdjust
            Dim objInf As New CPositionAdjust
            With objInf
                ' Calls each part's Copy so the new instance owns its own objects rather than
                ' sharing them with this one.
                .Horizontal = Horizontal.Copy
                .Vertical = Vertical.Copy
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
            With objInfo
                ' Stops at the first mismatch; objInfo must not be Nothing.
                If Not Me.Horizontal.Equals(.Horizontal) Then Return False
                If Not Me.Vertical.Equals(.Vertical) Then Return False
            End With
            Return True
        End Function

        '''<summary>
        '''初期値設定
        '''</summary>
        Public Sub SetDefault()
            ' Resets the existing parts in place, so callers holding references to them see the
            ' defaults.
            myHorizontal.SetDefault()
            myVertical.SetDefault()
        End Sub

#End Region

    End Class
End Namespace
