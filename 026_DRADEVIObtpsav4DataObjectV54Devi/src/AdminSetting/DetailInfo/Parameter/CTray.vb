' Describes one paper tray: strings for its ID, type, name, Wide and media type, plus nested
' objects for the loaded paper size, current level and custom paper data. The TrayType_ constants
' hold the type names the class defines, but the Type setter accepts any string. The XmlType
' attribute names the serialized type "Tray". Copy and Equals walk the same fields in the same
' order. They copy or compare the strings directly and hand each nested object to its own Copy or
' Equals, so a new field must go into both methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' ‘Ø‚Ìî•ñ
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Tray")> _
    Public Class CTray

        ''' <summary>
        ''' ‘Ø‚ÌID
        ''' </summary>
        Private myTrayID As String = ""
        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal value As String)
                Me.myTrayID = value
            End Set
        End Property

        ''' <summary>
        ''' ‘Ø‚Ìí•Ê
        ''' </summary>
        ''' <remarks>“Á’¥’Ù’l(FixedTray‚Ü‚½‚ÍUniversalTray‚Ü‚½‚ÍLct‚Ü‚½‚ÍLcc‚Ü‚½‚ÍMultiManual‚Ü‚½‚Í‹î•¶Žš—ñ)</remarks>
        Private myType As String = ""
        ''' <summary>
        ''' Starts as an empty string. Nothing here restricts it to the TrayType_ constants, and
        ''' Equals compares it ordinally, so "Lct" and "LCT" count as different types.
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        ''' <summary>
        ''' ‘Ø‚Ìí•Ê (FixedTray)
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>
        ''' ‘Ø‚Ìí•Ê (UniversalTray)
        ''' </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        ''' <summary>
        ''' ‘Ø‚Ìí•Ê (Lct)
        ''' </summary>
        Public Const TrayType_Lct As String = "Lct"
        ''' <summary>
        ''' ‘Ø‚Ìí•Ê (Lcc)
        ''' </summary>
        Public Const TrayType_Lcc As String = "Lcc"
        ''' <summary>
        ''' ‘Ø‚Ìí•Ê (MultiManual)
        ''' </summary>
        Public Const TrayType_MultiManual As String = "MultiManual"
        ''' <summary>
        ''' ‘Ø‚Ì–¼Ì
        ''' </summary>
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' ‘Ø‚É‹L‰¯‚³‚ê‚Ä‚¢‚é—ì‚Ì‹ó‚«î•ñ
        ''' </summary>
        Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize
        ''' <summary>
        ''' Created eagerly because Copy calls PaperSize.Copy and Equals calls PaperSize.Equals.
        ''' Setting it to Nothing makes both methods throw NullReferenceException.
        ''' </summary>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                Me.myPaperSize = value
            End Set
        End Property

        ''' <summary>
        ''' ‘Ø‚Ì—˜
        ''' </summary>
        ''' <remarks>“Á’¥’Ù’l(‘Ø1‚Ü‚½‚Í‘Ø2‚Ü‚½‚Í‘Ø3‚Ü‚½‚Í‘Ø4) </remarks>
        Private myWide As String = ""
        Public Property Wide() As String
            Get
                Return Me.myWide
            End Get
            Set(ByVal value As String)
                Me.myWide = value
            End Set
        End Property

        ''' <summary>
        ''' ‘Ø‚ÉÝ’u‚³‚ê‚Ä‚¢‚é‘±•·§^
        ''' </summary>
        ''' <remarks> “Á’¥’Ù’l( î•ñ–³‚µ‚Ìê‡ ‚Í‹ó•¶Žš—ñ)<libs_link key="P_CCommonMediaType"/>Paper.MediaType—v‘f‚©‚çæ“¾B</remarks>
        Private myMediaType As String = ""
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal value As String)
                Me.myMediaType = value
            End Set
        End Property

        ''' <summary>
        ''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add start
        ''' </summary>
        Private myCurrentLevel As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel
        ''' <summary>
        ''' Also created eagerly. Copy and Equals call members on this object and on CustomPaperData
        ''' through their backing fields, so neither may be Nothing.
        ''' </summary>
        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' ƒ†[ƒU[“o˜^‰»ƒŠ[ƒ‹î•ñ
        ''' </summary>
        Private myCustomPaperData As CCustomPaperData = New CCustomPaperData
        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return Me.myCustomPaperData
            End Get
            Set(ByVal value As CCustomPaperData)
                Me.myCustomPaperData = value
            End Set
        End Property

        ''' <summary>
        ''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add end
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new tray with the same values. The strings are shared because they are
        ''' immutable, while PaperSize, CurrentLevel and CustomPaperData are each passed through
        ''' their own Copy rather than handed over by reference.
        ''' </summary>
        Public Function Copy() As CTray
            Copy = New CTray()
            With Copy
                .TrayID = TrayID
                .Type = Type
                .Name = Name
                .PaperSize = PaperSize.Copy()
                .Wide = Wide
                .MediaType = MediaType

                '''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add start
                .CurrentLevel = myCurrentLevel.Copy
                .CustomPaperData = myCustomPaperData.Copy
                '''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add end

            End With
        End Function

        '-------------------------------------------------------------------
        '@Function  :   Equals
        '@Date      :   2005.07.28
        '@Parameter :   Byval  objInfo     as CTray
        '@Return    :   Boolean True/False    ‘äŠrŒ‹‰Ê
        '@Explain   :   ,‘äŠrˆ—
        '-------------------------------------------------------------------

        Public Function Equals(ByVal objInfo As CTray) As Boolean
            ' Checks five strings and PaperSize, then CurrentLevel and CustomPaperData, and
            ' returns False at the first mismatch. Strings compare ordinally and case-sensitively.
            ' objInfo must not be Nothing, because reading .TrayID on it would throw
            ' NullReferenceException.
            With objInfo
                If Me.TrayID.Equals(.TrayID) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                ' Delegates to CTrayUnitPaperSize.Equals, which in turn compares size code,
                ' dimension and feed direction.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return False
                End If
                If Me.Wide.Equals(.Wide) = False Then
                    Return False
                End If
                If Me.MediaType.Equals(.MediaType) = False Then
                    Return False
                End If

                '''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add start
                If Me.myCurrentLevel.Equals(.CurrentLevel) = False Then
                    Return False
                End If
                If Me.myCustomPaperData.Equals(.CustomPaperData) = False Then
                    Return False
                End If
                '''' ‰¼­µ³‘Ø§ŒøÃŞ°À // 20080707 Add end


            End With
            Return True

        End Function

    End Class


End Namespace
