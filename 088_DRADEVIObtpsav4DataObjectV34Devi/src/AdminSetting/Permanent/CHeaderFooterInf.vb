' Wraps the header and footer stamp list as one settings object, with Copy and Equals each
' forwarding to the list's own method of the same name.
Namespace AdminSetting.Permanent
    Public Class CHeaderFooterInf

#Region "#Private Field Area"

        ''' <summary>
        ''' Starts as a new list, so a fresh CHeaderFooterInf can be copied or compared at once; the
        ''' property setter accepts any reference, including Nothing.
        ''' </summary>
        Private myHeaderFooterStampList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList

#End Region

#Region "#Property Area"

        Public Property HeaderFooterStampList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        Public Function Copy() As CHeaderFooterInf
            Dim objTarget As New CHeaderFooterInf()
            With objTarget
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' An overload for this type only. objInfo must not be Nothing, and the outcome is decided
        ''' entirely by the list's Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            With objInfo
                If Not (Me.HeaderFooterStampList.Equals(.HeaderFooterStampList)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region


    End Class
End Namespace
