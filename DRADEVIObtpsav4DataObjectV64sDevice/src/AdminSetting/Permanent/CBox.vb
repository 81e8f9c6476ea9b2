' Wraps one USB settings list so it can be copied and compared. Copy takes the list from
' CUsbList.Copy, and Equals defers to CUsbList.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
Public Class CBox
    ''' <summary>
    ''' USB設定のリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsbList() As Parameter.CUsbList
        Get
            Return UsbListState
        End Get
        Set(ByVal value As Parameter.CUsbList)
            UsbListState = value
        End Set
    End Property
    ''' <summary>
    ''' The field starts as a new CUsbList, so Copy and Equals can call into it until a setter
    ''' receives Nothing.
    ''' </summary>
    Private UsbListState As Parameter.CUsbList = New Parameter.CUsbList


    Sub New()
    End Sub

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたObject</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBox
        Dim newObj As New CBox

        With newObj
            .UsbList = Me.UsbList.Copy
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' Objectの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するObject</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBox) As Boolean

        ' objInfo must not be Nothing.
        With objInfo

            If Me.UsbList.Equals(.UsbList) = False Then
                Return False
            End If

        End With

        Return True
    End Function
End Class
End Namespace
