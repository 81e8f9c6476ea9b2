' Holds a device's fax settings as one display setting plus four line settings of the same type,
' with a deep Copy and a field-by-field Equals. The constructor fills all five members, so Copy
' and Equals can call into them without setup. Each member copies and compares itself.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent


Namespace AdminSetting


    ''' <summary>
    ''' V4.1.5110対応
    ''' </summary>
    Public Class CDeviceFaxSetting


#Region "Definition"


        ''' <summary>
        ''' Line1 to Line4 are four independent settings of the same type, and Copy and Equals
        ''' handle each one separately. Adding a line needs a field, a property, a constructor
        ''' entry, a Copy line and an Equals line.
        ''' </summary>
        Private myDisplaySetting As CFaxDisplaySetting
        Private myLine1 As CFaxLineSetting
        Private myLine2 As CFaxLineSetting
        Private myLine3 As CFaxLineSetting
        Private myLine4 As CFaxLineSetting


#End Region


#Region "Public Property"


        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal value As CFaxDisplaySetting)
                myDisplaySetting = value
            End Set
        End Property


        Public Property Line1() As CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine1 = value
            End Set
        End Property

        Public Property Line2() As CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine2 = value
            End Set
        End Property


        Public Property Line3() As CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine3 = value
            End Set
        End Property


        Public Property Line4() As CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine4 = value
            End Set
        End Property


#End Region


#Region "Constructor"


        Public Sub New()
            myDisplaySetting = New CFaxDisplaySetting
            myLine1 = New CFaxLineSetting
            myLine2 = New CFaxLineSetting
            myLine3 = New CFaxLineSetting
            myLine4 = New CFaxLineSetting
        End Sub


#End Region


#Region "Public Function"


        Public Function Copy() As CDeviceFaxSetting

            ' The constructor-made members are overwritten below by copies of the source's
            ' members.
            Dim objNew As New CDeviceFaxSetting
            Dim objSrc As CDeviceFaxSetting


            objSrc = Me
            With objNew
                .DisplaySetting = objSrc.DisplaySetting.Copy()
                .Line1 = objSrc.Line1.Copy()
                .Line2 = objSrc.Line2.Copy()
                .Line3 = objSrc.Line3.Copy()
                .Line4 = objSrc.Line4.Copy()
            End With

            Return objNew
        End Function


        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean

            Dim objDest As CDeviceFaxSetting


            objDest = objInfo

            With Me
                If .DisplaySetting.Equals(objDest.DisplaySetting) = False Then Return False
                If .Line1.Equals(objDest.Line1) = False Then Return False
                If .Line2.Equals(objDest.Line2) = False Then Return False
                If .Line3.Equals(objDest.Line3) = False Then Return False
                If .Line4.Equals(objDest.Line4) = False Then Return False


            End With

            Return True
        End Function


#End Region


    End Class

End Namespace
