Imports System

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' Card read through the multiple-card reader (AU-205H, sent to the reader as "Multiple"): its
    ''' ID has no length limit and no padding, the same as the reader is told. IDs are kept as read
    ''' and compared exactly, as for the extra card types.
    ''' </summary>
    Public Class CCardInfo_Multiple
        Inherits CCardInfo_Extra

        Public Sub New()
            MyBase.ID = "Multiple"
            MyBase.Name = "Multiple"
            MyBase.CardTypeInfo.CardType = CCardTypeInfo.ECardType.Multiple
            MyBase.CardTypeInfo.DisplayCardName = "Multiple"
            MyBase.MaxLength = Integer.MaxValue
            MyBase.RequrePadding = False
        End Sub

    End Class
End Namespace
