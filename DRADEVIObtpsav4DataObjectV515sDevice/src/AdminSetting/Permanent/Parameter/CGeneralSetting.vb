Imports Microsoft.VisualBasic


Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Print defaults, each held as a plain string that starts empty. The XML keeps the string form.
  ''' The Is* properties give Boolean views of the two edge settings.
  ''' </summary>
  Public Class CGeneralSetting
    Property DefaultPdl() As String = ""
    Property PaperSource() As String = ""
    Property Duplex() As String = ""
    Property Copies() As String = ""
    Property Orientation() As String = ""
    Property Binding() As String = ""
    Property CopyJobTimeOut() As String = ""
    Property OutputOrder() As String = ""
    Property GeneralPageOrder() As String = ""
    Property Collate() As String = ""
    Property PagePerSheet() As String = ""
    Property Booklet() As String = ""
    Property PrintPositionWide() As String = ""
    Property Offset() As String = ""
    Property LineAdjustment() As String = ""
    Property EdgeAdjustment() As String = ""
    Property EdgeAdjustmentExt() As String = ""


    ''' <summary>
    ''' Field-by-field clone. Strings are immutable, so sharing them leaves the copy independent of
    ''' the source.
    ''' </summary>
    Public Function Copy() As CGeneralSetting
      Dim obj As New CGeneralSetting

      With obj
        .DefaultPdl = DefaultPdl
        .PaperSource = PaperSource
        .Duplex = Duplex
        .Copies = Copies
        .Orientation = Orientation
        .Binding = Binding
        .CopyJobTimeOut = CopyJobTimeOut
        .OutputOrder = OutputOrder
        .GeneralPageOrder = GeneralPageOrder
        .Collate = Collate
        .PagePerSheet = PagePerSheet
        .Booklet = Booklet
        .PrintPositionWide = PrintPositionWide
        .Offset = Offset
        .LineAdjustment = LineAdjustment
        .EdgeAdjustment = EdgeAdjustment
        .EdgeAdjustmentExt = EdgeAdjustmentExt
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Compares every field with ordinal, case-sensitive string equality and stops at the first
    ''' difference. objInfo and this object's fields must not be Nothing, or the call throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGeneralSetting) As Boolean
      With objInfo
        If DefaultPdl.Equals(.DefaultPdl) = False Then
          Return (False)
        End If
        If PaperSource.Equals(.PaperSource) = False Then
          Return (False)
        End If
        If Duplex.Equals(.Duplex) = False Then
          Return (False)
        End If
        If Copies.Equals(.Copies) = False Then
          Return (False)
        End If
        If Orientation.Equals(.Orientation) = False Then
          Return (False)
        End If
        If Binding.Equals(.Binding) = False Then
          Return (False)
        End If
        If CopyJobTimeOut.Equals(.CopyJobTimeOut) = False Then
          Return (False)
        End If
        If OutputOrder.Equals(.OutputOrder) = False Then
          Return (False)
        End If
        If GeneralPageOrder.Equals(.GeneralPageOrder) = False Then
          Return (False)
        End If
        If Collate.Equals(.Collate) = False Then
          Return (False)
        End If
        If PagePerSheet.Equals(.PagePerSheet) = False Then
          Return (False)
        End If
        If Booklet.Equals(.Booklet) = False Then
          Return (False)
        End If
        If PrintPositionWide.Equals(.PrintPositionWide) = False Then
          Return (False)
        End If
        If Offset.Equals(.Offset) = False Then
          Return (False)
        End If
        If LineAdjustment.Equals(.LineAdjustment) = False Then
          Return (False)
        End If
        If EdgeAdjustment.Equals(.EdgeAdjustment) = False Then
          Return (False)
        End If
        If EdgeAdjustmentExt.Equals(.EdgeAdjustmentExt) = False Then
          Return (False)
        End If

      End With

      Return (True)
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so only the EdgeAdjustment string is saved
    ''' and loaded.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEdgeAdjustment() As Boolean
      Get
        ' An empty or Nothing value reads as off instead of failing.
        If EdgeAdjustment Is Nothing OrElse EdgeAdjustment.Equals("") Then
          Return (False)
        End If

        ' Only exactly "On" counts. "on" or any other text reads False.
        If EdgeAdjustment = "On" Then
          Return (True)
        Else
          Return (False)
        End If
      End Get
      Set(ByVal Value As Boolean)
        ' The setter always writes "On" or "Off". Reading an empty value as False and writing it
        ' back turns "" into "Off", so Equals then differs from an untouched copy.
        If Value = True Then
          EdgeAdjustment = "On"
        Else
          EdgeAdjustment = "Off"
        End If
      End Set
    End Property

    ''' <summary>
    ''' Same mapping as IsEdgeAdjustment, applied to EdgeAdjustmentExt.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEdgeAdjustmentExt() As Boolean
      Get
        If EdgeAdjustmentExt Is Nothing OrElse EdgeAdjustmentExt.Equals("") Then
          Return (False)
        End If

        If EdgeAdjustmentExt = "On" Then
          Return (True)
        Else
          Return (False)
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value = True Then
          EdgeAdjustmentExt = "On"
        Else
          EdgeAdjustmentExt = "Off"
        End If
      End Set
    End Property

  End Class
End Namespace
