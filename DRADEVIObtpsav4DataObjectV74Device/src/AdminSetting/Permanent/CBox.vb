' A serializable holder for one setting, the USB list. Copy duplicates the list by calling its
' Copy, and the typed Equals overload returns whatever the list's Equals returns.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CBox

#Region "Fields"

        ''' <summary>
        ''' Built eagerly, so Copy and Equals work on a fresh instance without a null check.
        ''' </summary>
        Private myUsbList As New Parameter.CUsbList

#End Region

#Region "Properties"

        Public Property UsbList() As Parameter.CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As Parameter.CUsbList)
                myUsbList = value
            End Set
        End Property

#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>Object</returns>
        '''<history>
        ''' 2009/06/12  Mod Start ARC(E)#301Hikari Box UI, Panel UI 改修
        ''' </history>
        Public Function Copy() As CBox
            Dim cTarget As New CBox
            With cTarget
                ' The list's own Copy supplies the new instance's list, so UsbList must be
                ' non-Nothing.
                .UsbList = UsbList.Copy
            End With
            Return cTarget
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 内部の値が異なっている場合はNot Equal
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True/False</returns>
        Public Overloads Function Equals(objInfo As CBox) As Boolean
            ' Requires a non-Nothing objInfo. Hash-based collections still see Object's reference
            ' equality, because this overload overrides nothing.
            Dim cBox As CBox = objInfo

            If Not UsbList.Equals(cBox.UsbList) Then Return False

            cBox = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
