Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
   ''' <summary>
   ''' Object Information For Print Permanent(PSA V2)
   ''' <para>Name Space: bt.psa.v2.DataObject.Device.AdminSetting.Permanent</para>
   ''' <para>Class Name: CPrintSetting</para>
   ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPrintSetting
        ''' <summary>
        ''' All four sections are created in New. Copy and Equals never check them for Nothing, so
        ''' setting one to Nothing makes both throw.
        ''' </summary>
        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting

        ''' <summary>
        ''' General Setting (5.16.1)
        ''' </summary>
        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' PCL Setting (5.16.2)
        ''' </summary>
        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As CPclSetting)
                myPclSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' PS Setting (5.16.3)
        ''' </summary>
        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As CPsSetting)
                myPsSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' TIFF Setting(5.16.4)
        ''' </summary>
        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Structure Function
        ''' </summary>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Sub New()
            ' XmlSerializer requires this public parameterless constructor. Sections missing from
            ' the XML keep the defaults made here.
            myGeneralSetting = New CGeneralSetting
            myPclSetting = New CPclSetting
            myPsSetting = New CPsSetting
            myTiffSetting = New CTiffSetting
        End Sub
        ''' <summary>
        ''' Copy data
        ''' </summary>
        ''' <returns>return CPrintSetting object</returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Copy() As CPrintSetting
            ' Each default section from New is replaced by the section's own Copy, so the copy
            ' shares no section reference with this object.
            Dim CopyInfo As New CPrintSetting

            With CopyInfo
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
            End With

            Return CopyInfo
        End Function
        ''' <summary>
        ''' Compare object
        ''' </summary>
        ''' <param name="objInfo">CPrintSetting object</param>
        ''' <returns>True: Equal
        ''' <para> False: Not Equal</para></returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo must not be Nothing. Checks stop at the first section that differs, and a
            ' new section must be added here as well as in New and Copy.
            With objInfo
                If Not GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not PclSetting.Equals(.PclSetting) Then Return False
                If Not PsSetting.Equals(.PsSetting) Then Return False
                If Not TiffSetting.Equals(.TiffSetting) Then Return False
            End With
            ' Reached only when all four sections compare equal.
            Return True
        End Function
    End Class
End Namespace
