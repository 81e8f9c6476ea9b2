' Lets the user pick colour or monochrome for a network fax destination and moves that choice to
' and from a model string. The build symbol picks which data version's Parameter namespace
' supplies CNetworkFaxMode, with V40 when no symbol is set. Call InitControl once with the
' tooltip, ObjectToGUI to load a model, and GUIToObject to store it.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' The model of the network fax destination (CNetworkFaxMode.Model): colour or monochrome.
    ''' </summary>
    Public Class UCtlTargetDevice
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents rdoColor_Acs As New RadioButton With {.Name = "rdoColor_Acs", .Text = "Color", .Location = New Point(10, 8), .AutoSize = True}
        ''' <summary>
        ''' Monochrome starts checked, so a control that is never loaded reports Model_Monochrome.
        ''' </summary>
        Friend WithEvents rdoMono_Acs As New RadioButton With {.Name = "rdoMono_Acs", .Text = "Monochrome", .Location = New Point(10, 30), .AutoSize = True, .Checked = True}

        Public Sub New()
            Controls.Add(rdoColor_Acs)
            Controls.Add(rdoMono_Acs)
        End Sub

        Public Sub InitControl(ByVal objToolTip As ToolTip)
            GUI.UserComponent.CRadioButton.InitControl(rdoColor_Acs, objToolTip)
            GUI.UserComponent.CRadioButton.InitControl(rdoMono_Acs, objToolTip)
        End Sub

        Public Sub ObjectToGUI(ByVal strModel As String)
            ' Only an exact match of Model_Color selects colour; any other string, empty included,
            ' selects monochrome. Both buttons are set, so exactly one ends up checked.
            rdoColor_Acs.Checked = (strModel = CNetworkFaxMode.Model_Color)
            rdoMono_Acs.Checked = Not rdoColor_Acs.Checked
        End Sub

        Public Sub GUIToObject(ByRef strModel As String)
            ' Writes back only the two constants, so a model that was neither on load comes out as
            ' Model_Monochrome.
            strModel = If(rdoColor_Acs.Checked, CNetworkFaxMode.Model_Color, CNetworkFaxMode.Model_Monochrome)
        End Sub

        ''' <summary>
        ''' Enabled does not change Checked: a disabled button that is checked is still what
        ''' GUIToObject reports.
        ''' </summary>
        Public Property ColorEnabled() As Boolean
            Get
                Return rdoColor_Acs.Enabled
            End Get
            Set(ByVal value As Boolean)
                rdoColor_Acs.Enabled = value
            End Set
        End Property

        Public Property MonoEnabled() As Boolean
            Get
                Return rdoMono_Acs.Enabled
            End Get
            Set(ByVal value As Boolean)
                rdoMono_Acs.Enabled = value
            End Set
        End Property

    End Class
End Namespace
