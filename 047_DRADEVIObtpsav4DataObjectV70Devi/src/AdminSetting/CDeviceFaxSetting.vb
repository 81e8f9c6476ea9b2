' Holds a fax display setting and four line settings of the same type, each created empty with the
' object. It offers a deep copy and a part-by-part comparison. Copy and Equals both handle the
' display setting first and then lines one to four, handing each part to that part's own Copy or
' Equals. Equals returns False at the first mismatch. No part may be Nothing when Copy or Equals
' runs.
Imports System

Namespace AdminSetting
    Public Class CDeviceFaxSetting

#Region "Property"
        Private myDisplaySetting As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxDisplaySetting
        Public Property DisplaySetting() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxDisplaySetting)
                myDisplaySetting = value
            End Set
        End Property

        ''' <summary>
        ''' The four lines share one type but are kept in separate fields, so each line is copied
        ''' and compared by its own statement.
        ''' </summary>
        Private myLine1 As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
        Public Property Line1() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine1 = value
            End Set
        End Property

        Private myLine2 As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
        Public Property Line2() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine2 = value
            End Set
        End Property

        Private myLine3 As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
        Public Property Line3() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine3 = value
            End Set
        End Property

        Private myLine4 As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
        Public Property Line4() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine4 = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Field initializers have already given every part a new empty object before this body
        ''' runs.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' The returned object gets five new part objects taken from the parts' own Copy, in place
        ''' of the empty ones it was built with.
        ''' </summary>
        Public Function Copy() As CDeviceFaxSetting
            Dim oCopy As New CDeviceFaxSetting
            oCopy.DisplaySetting = Me.DisplaySetting.Copy
            oCopy.Line1 = Me.Line1.Copy
            oCopy.Line2 = Me.Line2.Copy
            oCopy.Line3 = Me.Line3.Copy
            oCopy.Line4 = Me.Line4.Copy
            Return oCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The comparison goes by position, so Line1 is matched only
        ''' against the other Line1. Two objects whose differing line settings are swapped between
        ''' lines therefore compare as False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then Return False
                If Not Me.Line1.Equals(.Line1) Then Return False
                If Not Me.Line2.Equals(.Line2) Then Return False
                If Not Me.Line3.Equals(.Line3) Then Return False
                If Not Me.Line4.Equals(.Line4) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
