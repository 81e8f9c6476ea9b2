Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click Header/Footer menu - Header/Footer Stamp sub menu.
''' </summary>
Public Class CHeaderFooterInf

#Region "Members"
    ''' <summary>
    ''' Created up front so Copy and Equals can call into the list on a new instance; setting
    ''' Nothing breaks both.
    ''' </summary>
    Private myHeaderFooterStampList As New CHeaderFooterStampList
#End Region

#Region "Properties"
    ''' <summary>
    ''' Header Footer Stamp List.
    ''' </summary>
    Public Property HeaderFooterStampList() As CHeaderFooterStampList
        Get
            Return myHeaderFooterStampList
        End Get
        Set(ByVal Value As CHeaderFooterStampList)
            myHeaderFooterStampList = Value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Copy this instance of [CHeaderFooterInf].
    ''' </summary>
    ''' <returns>CHeaderFooterInf</returns>
    Public Function Copy() As CHeaderFooterInf
        Dim OBjCopy As New CHeaderFooterInf
        With OBjCopy

            ' The stamp list goes through its own Copy instead of being shared by reference with
            ' this instance.
            .HeaderFooterStampList = HeaderFooterStampList.Copy()
        End With

        Return OBjCopy
    End Function

    ''' <summary>
    ''' Compare the current [CHeaderFooterInf] with another [CHeaderFooterInf].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
        With objInfo
            ' Equality is decided by the stamp list alone; objInfo must not be Nothing.
            If Not HeaderFooterStampList.Equals(.HeaderFooterStampList) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region
End Class
End Namespace
