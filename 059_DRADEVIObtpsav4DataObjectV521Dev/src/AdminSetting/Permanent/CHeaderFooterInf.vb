' Wraps a single header and footer stamp list so that it can be copied and compared as one unit.
' Copy and Equals hand the work straight to the list's own methods.
Imports System
Imports System.Collections.Generic


Namespace AdminSetting.Permanent


    ''' <summary>Header/Footer Infomation</summary>
    Public Class CHeaderFooterInf

#Region "Member Variable"
        Private myHeaderFooterStampList As New Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList()
#End Region

#Region "Property"
        ''' <summary>Registered File - Header/Footer Stamp List</summary>
        Public Property HeaderFooterStampList() As Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>コピー</summary>
        Public Overloads Function Copy() As CHeaderFooterInf
            Dim objInfo As New CHeaderFooterInf()
            With objInfo
                ' Replaces the freshly constructed default list of the new instance with this
                ' list's Copy result instead of sharing the reference.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' The result is exactly the list's Equals result. objInfo must be set, because its
                ' list is dereferenced.
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then _
                    Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
