' Keeps a function code string whose characters act as on/off flags, and reads single flags from
' it. Setting FunctionCode rebuilds a private list that holds the characters in reverse order, so
' list index 0 is the rightmost character. The Is... properties then test one fixed index each
' against "1". WaitReboot is stored alongside as plain text. The bit list carries no serialization
' attribute and exists only as a product of FunctionCode.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo

    '■Class内容：機能ビットクラス
    '-------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.EnableFunctionInfo")> _
    Public Class CFunctionBitStatus
        Private myFunctionCode As String
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal Value As String)
                myFunctionCode = Value
                ' Rebuilding the list here keeps it in step with every assignment, including the
                ' ones XmlSerializer makes through this setter when it reads a document.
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

        Const Fuc_Disable As String = "0"
        Const Fuc_Enable As String = "1"

        ''' <summary>
        ''' Fields start as "" and an empty list, so every flag property reads False until a code is
        ''' assigned.
        ''' </summary>
        Public Sub New()
            myFunctionCode = ""
            myWaitReboot = ""
            myFuncBitList = New ArrayList
        End Sub

        Public Function Copy() As CFunctionBitStatus
            Dim obj As CFunctionBitStatus = New CFunctionBitStatus()
            With obj
                ' Assigning through the property rather than the field makes the copy rebuild its
                ' own bit list from the code.
                .FunctionCode = Me.FunctionCode
                .WaitReboot = Me.WaitReboot
            End With

            Return obj
        End Function

        ''' <summary>
        ''' Only FunctionCode and WaitReboot are compared. The bit list needs no separate check
        ''' because it follows from FunctionCode.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean

            With objInfo
                If (Not Me.FunctionCode.Equals(.FunctionCode)) Then
                    Return False
                End If
                If (Not Me.WaitReboot.Equals(.WaitReboot)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Private myFuncBitList As ArrayList
        ''' <summary>
        ''' The list is cleared first, so a Nothing or empty code leaves no flags behind from a
        ''' previous value.
        ''' </summary>
        Private Sub SetFuncBit(ByVal sSource As String)
            If (myFuncBitList IsNot Nothing) Then
                myFuncBitList.Clear()
            End If
            If (sSource Is Nothing) Then
                Exit Sub
            End If
            If (sSource.Length() = 0) Then
                Exit Sub
            End If

            If (myFuncBitList Is Nothing) Then
                myFuncBitList = New ArrayList
            End If

            ' Walks the string from its last character to its first. For example, "1000" gives the
            ' list "0","0","0","1", so index 3 holds the leftmost character and reads "1".
            Dim idx As Integer = sSource.Length() - 1
            Dim i As Integer
            For i = 0 To sSource.Length() - 1
                myFuncBitList.Add(sSource.Substring(idx, 1))
                idx = idx - 1

            Next i
        End Sub

        ''' <summary>
        ''' This is an index in the reversed list, counted from the rightmost character of the code.
        ''' </summary>
        Const FEK_IMAGE_BIT As Integer = 11
        <XmlIgnore()> _
        Public ReadOnly Property IsFEK() As Boolean
            Get
                ' Any exception raised while reading the list ends in False, so the property never
                ' throws to its caller.
                Try
                    If (myFuncBitList Is Nothing) Then
                        Return False
                    End If

                    If (myFuncBitList.Count() < FEK_IMAGE_BIT) Then
                        Return False
                    End If

                    ' Only the exact text "1" counts as set. "0" or any other character reads
                    ' False.
                    If (myFuncBitList(FEK_IMAGE_BIT).ToString() = Fuc_Enable) Then
                        Return True
                    End If

                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Index 5, which is the sixth character counted from the right end of the code.
        ''' </summary>
        Const FEK_SEARCHABLE_PDF_BIT As Integer = 5
        <XmlIgnore()> _
        Public ReadOnly Property IsSEARCHABLE_PDF() As Boolean
            Get
                Try
                    If (myFuncBitList Is Nothing) Then
                        Return False
                    End If

                    If (myFuncBitList.Count() < FEK_SEARCHABLE_PDF_BIT) Then
                        Return False
                    End If

                    If (myFuncBitList(FEK_SEARCHABLE_PDF_BIT).ToString() = Fuc_Enable) Then
                        Return True
                    End If

                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Index 6, which is the seventh character counted from the right end of the code.
        ''' </summary>
        Const FEK_PDFA_BIT As Integer = 6
        <XmlIgnore()> _
        Public ReadOnly Property IsPdf_A() As Boolean
            Get
                Try
                    If (myFuncBitList Is Nothing) Then
                        Return False
                    End If

                    If (myFuncBitList.Count() < FEK_PDFA_BIT) Then
                        Return False
                    End If

                    If (myFuncBitList(FEK_PDFA_BIT).ToString() = Fuc_Enable) Then
                        Return True
                    End If

                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Index 7, which is the eighth character counted from the right end of the code.
        ''' </summary>
        Const FEK_LINEARIZED_PDF_BIT As Integer = 7
        <XmlIgnore()> _
        Public ReadOnly Property IsLinearized_Pdf() As Boolean
            Get
                Try
                    If (myFuncBitList Is Nothing) Then
                        Return False
                    End If

                    If (myFuncBitList.Count() < FEK_LINEARIZED_PDF_BIT) Then
                        Return False
                    End If

                    If (myFuncBitList(FEK_LINEARIZED_PDF_BIT).ToString() = Fuc_Enable) Then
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
