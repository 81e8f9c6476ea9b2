' Wraps the header/footer stamp list in one object whose Copy and Equals pass straight through to
' the list's own methods; the list begins as a new instance, so the property is not Nothing unless
' a caller assigns Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf

        Private myHeaderFooterStampList As New CHeaderFooterStampList
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                Me.myHeaderFooterStampList = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            Dim cls As New CHeaderFooterInf
            With cls
                ' The copy receives the list's own Copy result rather than the same list
                ' reference.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' Adds no checks of its own: equality is whatever the stamp list's Equals reports,
                ' and objInfo must not be Nothing.
                If (Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList)) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
