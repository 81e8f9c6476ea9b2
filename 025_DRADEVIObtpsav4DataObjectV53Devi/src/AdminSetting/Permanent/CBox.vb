Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 機能-Box設定テーブル データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBox
        ''' <summary>
        ''' The class has no XmlType attribute, so XmlSerializer takes the XML type name from the
        ''' class name. The list starts as a new object because Copy and Equals call into it without
        ''' a null check.
        ''' </summary>
        Private myUsbList As New CUsbList

        ''' <summary>
        ''' USBリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal Value As CUsbList)
                myUsbList = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns>
        ''' 複製されたオブジェクト参照を返却します。
        ''' </returns>
        Public Function Copy() As CBox
            Dim objRet As New CBox

            With objRet
                .UsbList = UsbList.Copy()
            End With

            Copy = objRet
        End Function

        ''' <summary>
        ''' オブジェクト値比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>
        ''' True = 一致, False = 不一致
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean

            ' objInfo must not be Nothing. Overloads does not override Object.Equals, which still
            ' compares references.
            With objInfo
                ' USBリスト
                If (Not (UsbList.Equals(.UsbList))) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
