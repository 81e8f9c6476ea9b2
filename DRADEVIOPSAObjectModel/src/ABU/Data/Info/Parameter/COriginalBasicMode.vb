' Holds a program key's scan and send settings: ProgramKey owns one COriginalBasicMode and one
' CSendDetailMode, and each CModeSetting in its ModeSetting array owns one more pair.
' CProgramKeyDefault rebuilds these blocks by assigning new instances. The new scan block gets
' PageFormat "SinglePage" and Acs "Auto" with every other field empty, and the new send block
' stays wholly empty. Nested blocks are created with their owner, so a fresh instance has no
' Nothing members.
Namespace ABU.Data.Info.Parameter

    ''' <summary>
    ''' Scan settings of a program key (page format and colour names: Common.Const.V1.CProgram).
    ''' </summary>
    Public Class COriginalBasicMode
        ''' <summary>
        ''' Starts False, and NewOriginalBasicMode does not set it, so a defaulted key's scan block
        ''' keeps Entry False.
        ''' </summary>
        Public Property Entry As Boolean
        Public Property Resolution As String = ""
        Public Property FileFormat As String = ""
        Public Property PageFormat As String = ""
        Public Property Duplex As String = ""
        Public Property Acs As String = ""
        Public Property AutoExpo As String = ""
        Public Property MonochromeDensity As String = ""
        ''' <summary>
        ''' CXY is also the type of OriginalSize.Dimension, and both axes are kept as text.
        ''' </summary>
        Public Property XYZoom As New CXY
        Public Property BindDirection As String = ""
        Public Property OriginalSize As New COriginalSize
        Public Property BookCopy As String = ""
        Public Property BookSeparation As String = ""
        Public Property DividedReading As String = ""
        Public Property SpecialOriginMode As String = ""
        Public Property OriginalImageMode As String = ""
        Public Property OriginalErase As New COriginalErase
        Public Property FullImage As String = ""
        Public Property NegPosReverse As String = ""
        Public Property NoImageAreaErase As String = ""
    End Class

    Public Class CXY
        Public Property X As String = ""
        Public Property Y As String = ""
    End Class

    Public Class COriginalSize
        Public Property Dimension As New CXY
        Public Property SizeCode As String = ""
        Public Property FeedDirection As String = ""
    End Class

    Public Class COriginalErase
        Public Property Center As String = ""
        Public Property Top As String = ""
        Public Property Bottom As String = ""
        Public Property Left As String = ""
        Public Property Right As String = ""
    End Class

    ''' <summary>Send settings of a program key.</summary>
    Public Class CSendDetailMode
        Public Property Common As New CSendDetailCommon
        Public Property Email As New CEmailSendMode
        Public Property Fax As New CSendDetailFax
    End Class

    Public Class CSendDetailCommon
        Public Property EmailNotification As String = ""
        Public Property FileName As String = ""
    End Class

    Public Class CSendDetailFax
        Public Property QuickSend As String = ""
        ''' <summary>
        ''' Hour and minute are separate strings, and nothing here limits them to a clock range.
        ''' </summary>
        Public Property TimeAccessValue As New CTimeValue
        Public Property SubCode As String = ""
        Public Property Pwd As String = ""
        Public Property IdSend As String = ""
    End Class

    Public Class CTimeValue
        Public Property Hour As String = ""
        Public Property Minute As String = ""
    End Class

    ''' <summary>One further mode of a program key, with its own scan and send settings.</summary>
    Public Class CModeSetting
        Public Property OriginalBasicMode As New COriginalBasicMode
        Public Property SendDetailMode As New CSendDetailMode
    End Class

End Namespace
