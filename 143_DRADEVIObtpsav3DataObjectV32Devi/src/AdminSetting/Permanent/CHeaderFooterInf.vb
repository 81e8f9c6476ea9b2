' Wraps a header/footer stamp list for XML serialization. Copy and Equals each hand the work to
' the list's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' The XML type namespace here ends in Parameter, unlike the other classes in this folder.
    ''' XmlSerializer uses this namespace to qualify the type, so changing it changes the XML that
    ''' is read and written.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CHeaderFooterInf

#Region "Private Fields"
        ' Private Fields
        Private myHeaderFooterStampList As New CHeaderFooterStampList
#End Region

#Region "Properties"
        ' Properties
        Public Property HeaderFooterStampList() As CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal value As CHeaderFooterStampList)
                Me.myHeaderFooterStampList = value
            End Set
        End Property
#End Region

#Region "Functions and Subroutines"
        ' Functions and Subroutines

        Public Overloads Function Copy() As CHeaderFooterInf
            Dim objInfo As New CHeaderFooterInf
            With objInfo
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Declared Overloads, so it adds to Object.Equals rather than overriding it. Code that
        ''' calls Object.Equals still gets reference equality. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                If Not Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) Then Return False
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
