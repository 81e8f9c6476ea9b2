Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Header/Footer Permanent</summary>
    Public Class CHeaderFooterInf
        ''' <summary>Header Footer Stamp List</summary>
        Private myHeaderFooterStampList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList

        ''' <summary>
        '''Set/get Header Footer Stamp List
        ''' </summary>
        ''' <value>Header Footer Stamp List</value>
        ''' <returns>Header Footer Stamp List</returns>
        Public Property HeaderFooterStampList() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList
            Get
                Return Me.myHeaderFooterStampList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStampList)
                ' Keeps the caller's list as given. A Nothing value makes Copy and Equals throw.
                Me.myHeaderFooterStampList = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CHeaderFooterInf
            Dim tmpCHeaderFooterInf As New CHeaderFooterInf
            With tmpCHeaderFooterInf
                ' Passed through the list's own Copy instead of sharing the reference with the new
                ' instance.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy()
            End With
            Return tmpCHeaderFooterInf
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            ' objInfo must not be Nothing. Equality rests entirely on the stamp list's own Equals.
            With objInfo
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
