' Wraps a single CUsbList as the box settings. Copy and Equals just pass through to CUsbList's own
' Copy and Equals.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Import "

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ボックス設定のData Objectクラス
    ''' </summary>
    <System.Serializable()> _
    Public Class CBox

#Region " Property "
        ''' <summary>
        ''' This field has no initializer; the constructor fills it, so a new CBox holds a freshly
        ''' constructed CUsbList rather than Nothing.
        ''' </summary>
        Private myUsbList As CUsbList
        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get

            Set(ByVal Value As CUsbList)
                myUsbList = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        Public Sub New()
            myUsbList = New CUsbList
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CBox

            Dim wkCopySetting As New CBox()
            With wkCopySetting
                ' Relies on UsbList being set. Assigning Nothing through the property makes this
                ' call throw.
                .UsbList = Me.UsbList.Copy()
            End With

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CBox) As Boolean

            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.UsbList.Equals(objInfo.UsbList) = False) Then
                ' The result is decided entirely by CUsbList.Equals.
                Return False
            End If

            Return True
        End Function
#End Region

    End Class
End Namespace
