' Groups permanent print settings into five child objects: a general block, the PclSetting,
' PsSetting and TiffSetting blocks, and a USB print block, laid out for XmlSerializer. Each slot
' starts as a new child object, so none begins as Nothing. Copy builds a new instance and replaces
' each of the five slots with that child's own Copy result. Equals checks the five slots in
' declaration order and is True only when every child reports equal.
Option Strict On
Option Explicit On


Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPrintSetting


        ''' <summary>
        ''' The setter stores whatever it is given, including Nothing. Copy and Equals call through
        ''' this slot and the four below, so each must stay non-Nothing.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As Parameter.CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Private myPclSetting As New Parameter.CPclSetting
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As Parameter.CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Private myPsSetting As New Parameter.CPsSetting
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As Parameter.CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Private myTiffSetting As New Parameter.CTiffSetting
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As Parameter.CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        Private myUsbPrint As New Parameter.CUsbPrint
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As Parameter.CUsbPrint)
                myUsbPrint = value
            End Set
        End Property


        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPrintSetting

            ' Starts with fresh default children, each of which is replaced below by a copy from
            ' this instance.
            Dim objInfo As New CPrintSetting

            With objInfo
                .GeneralSetting = GeneralSetting.Copy()

                .PclSetting = PclSetting.Copy()

                ' Copy without parentheses is the same call as Copy() in VB.
                .PsSetting = PsSetting.Copy

                .TiffSetting = TiffSetting.Copy()

                .UsbPrint = UsbPrint.Copy()


            End With

            Return objInfo
        End Function

        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean

            ' objInfo must not be Nothing, because the With block reads its children directly.
            With objInfo

                If Not GeneralSetting.Equals(.GeneralSetting) Then
                    Return False
                End If


                If Not PclSetting.Equals(.PclSetting) Then
                    Return False
                End If

                If Not PsSetting.Equals(.PsSetting) Then
                    Return False
                End If

                If Not TiffSetting.Equals(.TiffSetting) Then
                    Return False
                End If

                If Not UsbPrint.Equals(.UsbPrint) Then
                    Return False
                End If

            End With

            ' Reached only after all five children compared equal.
            Return True

        End Function

    End Class

End Namespace
