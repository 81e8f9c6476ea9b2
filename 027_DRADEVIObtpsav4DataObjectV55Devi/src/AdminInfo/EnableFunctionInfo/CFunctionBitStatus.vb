' Parses a function code string into per-position on/off flags and carries it, together with a
' WaitReboot string, through XML serialization. The code's characters are stored in reverse order,
' so each flag constant names a position counted from the right end, starting at 0. Each Is…
' property reads one such position and is True only for the character "1". A short code, an empty
' list or a failed read yields False. The flags are marked XmlIgnore and are never stored; they
' are recomputed from FunctionCode, the only input they depend on.
Namespace AdminInfo.EnableFunctionInfo
<System.Xml.Serialization.XmlType(TypeName:="FunctionBitStatus")> _
Public Class CFunctionBitStatus
    Private myFunctionCode As String
    Public Property FunctionCode() As String
        Get
            Return myFunctionCode
        End Get
        Set(ByVal Value As String)
            myFunctionCode = Value
            ' Every assignment of FunctionCode rebuilds the bit list, including assignments from
            ' Copy and from XML deserialization through this setter. The flags below therefore
            ' follow the current code.
            SetFuncBit(Value)
        End Set
    End Property

    Private myWaitReboot As String
    Public Property WaitReboot() As String
        Get
            Return myWaitReboot
        End Get
        Set(ByVal Value As String)
            myWaitReboot = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning the field directly skips SetFuncBit, so a new instance has an empty bit list and
    ''' all flags report False.
    ''' </summary>
    Public Sub New()
        myFunctionCode = ""
        myWaitReboot = ""
        myFuncBitList = New System.Collections.ArrayList
    End Sub

    ''' <summary>
    ''' Because FunctionCode is assigned through its property, the copy derives a separate bit list
    ''' of its own.
    ''' </summary>
    Public Function Copy() As CFunctionBitStatus
        Dim objInfo As New CFunctionBitStatus
        With objInfo
            .FunctionCode = FunctionCode
            .WaitReboot = WaitReboot
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Only the two stored strings are compared, ordinally and case-sensitively; the derived list
    ''' needs no comparison. A Nothing argument, or a Nothing field on this side, throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean
        With objInfo
            If Not (FunctionCode.Equals(.FunctionCode)) Then
                Return False
            ElseIf Not (WaitReboot.Equals(.WaitReboot)) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Derived from FunctionCode: one single-character string per position, rightmost character
    ''' first.
    ''' </summary>
    Private myFuncBitList As System.Collections.ArrayList
    Private Sub SetFuncBit(ByVal sSource As String)
        ' Nothing or an empty string clears the bit list, so no flag reads as set.
        If sSource Is Nothing OrElse sSource.Length = 0 Then
            If myFuncBitList IsNot Nothing Then myFuncBitList.Clear()
            Return
        End If

        If myFuncBitList Is Nothing Then
            myFuncBitList = New System.Collections.ArrayList
        End If
        ' Emptying the list before refilling keeps a shorter new code from leaving trailing
        ' entries of an older, longer code at high indexes.
        myFuncBitList.Clear()

        ' i steps backwards through the string while j only counts the passes. Example: "0011"
        ' becomes "1","1","0","0", so IsWebBrowser (index 0) sees "1" and index 3 holds the
        ' leftmost "0".
        Dim i As Integer = sSource.Length - 1
        For j As Integer = 0 To sSource.Length - 1 Step 1
            myFuncBitList.Add(sSource.Substring(i, 1))
            i = i - 1
        Next
    End Sub

    ''' <summary>
    ''' These are positions in the reversed list, that is, character offsets from the right end of
    ''' FunctionCode; a flag at index n needs a code of at least n+1 characters.
    ''' </summary>
    Private Const FEK_IMAGE_BIT As Integer = 11
    Private Const FEK_SEARCHABLE_PDF_BIT As Integer = 5
    Private Const FEK_PDFA_BIT As Integer = 6
    Private Const FEK_LINEARIZED_PDF_BIT As Integer = 7
    Private Const FEK_LINEARIZED_PDF_VOIVEGUIDANCE As Integer = 8
    Private Const FEK_LINEARIZED_PDF_WEBBROWSER As Integer = 0
    Private Const FEK_LINEARIZED_HIGHIYEFFICIENT As Integer = 20
    Private Const FEK_LINEARIZED_EXTERNAL As Integer = 21
    Private Const FEK_LINEARIZED_OCR As Integer = 14

    ''' <summary>
    ''' A flag is on only when its character equals Fuc_Enable; "0" or any other character gives
    ''' False.
    ''' </summary>
    Private Const Fuc_Disable As String = "0"
    Private Const Fuc_Enable As String = "1"

    ''Image
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsFEK() As Boolean
        Get
            Try
                ' A 12-character code such as "100000000000" has its leftmost "1" at index 11, so
                ' this returns True. A code of 11 characters or fewer gives False, through either
                ' the Count check or the Catch.
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_IMAGE_BIT Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_IMAGE_BIT).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''Searchable PDF
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsSEARCHABLE_PDF() As Boolean
        Get
            Try
                ' Example: "100000" has six characters and index 5 is its leftmost "1", so the
                ' result is True.
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_SEARCHABLE_PDF_BIT Then
                    Return False
                End If

                If (myFuncBitList.Item(FEK_SEARCHABLE_PDF_BIT).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try

            Return False
        End Get
    End Property

    ''PDF/A
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsPdf_A() As Boolean
        Get
            Try

                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_PDFA_BIT Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_PDFA_BIT).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try

            Return False
        End Get
    End Property

    ''Linearized PDF
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsLinearized_Pdf() As Boolean
        Get
            Try
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_BIT Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_PDF_BIT).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''Web Browser
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsWebBrowser() As Boolean
        Get
            Try
                ' Index 0 makes the Count check false for any existing list, so an empty list
                ' reaches Item(0) and the resulting exception returns False through the Catch.
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_WEBBROWSER Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_PDF_WEBBROWSER).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''VoiceGuidance
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsVoiceGuidance() As Boolean
        Get
            Try
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_VOIVEGUIDANCE Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_PDF_VOIVEGUIDANCE).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''External
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsExternal() As Boolean
        Get
            Try
                ' Index 21 is reached only by codes of 22 or more characters; shorter codes give
                ' False.
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_EXTERNAL Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_EXTERNAL).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''High efficient PDF
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsHighiyEfficient() As Boolean
        Get
            Try
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_HIGHIYEFFICIENT Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_HIGHIYEFFICIENT).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

    ''OCR
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsOcr() As Boolean
        Get
            Try
                ' Index 14 reads the 15th character from the right.
                If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_OCR Then
                    Return False
                End If
                If (myFuncBitList.Item(FEK_LINEARIZED_OCR).ToString() = Fuc_Enable) Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Get
    End Property

End Class
End Namespace
