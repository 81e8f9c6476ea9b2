Option Explicit On
Option Strict On


Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>
    ''' Machine Information Table
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="FunctionBitStatus")>
    Public Class CFunctionBitStatus

#Region "Member"

        ''' <summary>
        ''' [M] Function code definition
        ''' This function code need to be defined carefully. It depends on the debice model and firmware version.
        ''' DO NOT USE FIXED CONSTANCE. USE DEFINED VARIABLE.
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionCode As String = ""

        ''' <summary>
        ''' WaitReboot is stored and compared as text only; no flag is derived from it, unlike
        ''' FunctionCode.
        ''' </summary>
        Private myWaitReboot As String = ""

#End Region ' Member

#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' Constructor

#Region "Property"
        ''' <summary>
        ''' Function Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal value As String)
                myFunctionCode = value
                ' The bit list is rebuilt here, in the setter, so the Is* flags are current as
                ' soon as FunctionCode is assigned, including when XmlSerializer sets it during
                ' deserialization.
                SetFuncBit(value)
            End Set
        End Property

        Public Property WaitReboot() As String
            Get
                Return myWaitReboot
            End Get
            Set(ByVal value As String)
                myWaitReboot = value
            End Set
        End Property

#End Region ' Property

#Region "Method"
        ''' <summary>
        ''' Make a copy of this object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFunctionBitStatus
            Dim theNew As New CFunctionBitStatus
            With theNew
                ' Assigning through the FunctionCode property rebuilds the copy's own bit list
                ' from the string, so the copy does not share this object's list.
                .FunctionCode = FunctionCode
                .WaitReboot = WaitReboot
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Check object value is equal.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean
            ' objInfo must not be Nothing, and neither object's strings may be Nothing. The
            ' comparison is exact and case-sensitive. The bit list is not compared, since it is
            ' derived from FunctionCode.
            With objInfo

                If FunctionCode.Equals(.FunctionCode) = False Then
                    Return False
                End If

                If WaitReboot.Equals(.WaitReboot) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Set Func Bit List
        ''' </summary>
        ''' <param name="sSource"></param>
        ''' <remarks></remarks>
        Private Sub SetFuncBit(ByVal sSource As String)
            ' A Nothing or empty code clears the bit list before it returns, so no bit reads as
            ' set.
            If myFuncBitList IsNot Nothing Then myFuncBitList.Clear()
            If sSource Is Nothing = True Then Return
            If sSource.Length = 0 Then Return
            If myFuncBitList Is Nothing = True Then myFuncBitList = New ArrayList
            ' Characters are added from the end of the string backwards, so bit 0 is the rightmost
            ' character. Example: for "100000000010", list(0) = "0", list(1) = "1" and list(11) =
            ' "1".
            Dim index As Integer = sSource.Length - 1
            For i As Integer = 0 To sSource.Length - 1
                myFuncBitList.Add(sSource.Substring(index, 1))
                index -= 1
            Next
        End Sub

#End Region 'Method

#Region "Support Function detail"
        ''' <summary>
        ''' The Bit List of Function Code
        ''' </summary>
        ''' <remarks></remarks>
        Private myFuncBitList As New ArrayList()
        ''' <summary>
        ''' Support LK-101
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsFEK As Boolean
            Get
                ' A bit reads True only when its character is exactly "1". A code too short for
                ' the bit, any other character, or any exception from the lookup gives False, so
                ' this getter does not throw.
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_IMAGE_BIT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_IMAGE_BIT).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

#Region "Bit definition for LK-101"

        ''' <summary>
        ''' Bit numbers are zero-based from the right end of FunctionCode. Bit 11 is the twelfth
        ''' character from the right, so this flag needs a code of at least 12 characters.
        ''' </summary>
        Private Const FEK_IMAGE_BIT As Integer = 11
        ''' <summary>
        ''' Serchable PDF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsSEARCHABLE_PDF As Boolean
            Get
                Try

                    ' Same pattern as IsFEK, reading bit 5.
                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_SEARCHABLE_PDF_BIT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_SEARCHABLE_PDF_BIT).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        Private Const FEK_SEARCHABLE_PDF_BIT As Integer = 5
        ''' <summary>
        ''' PDF/A
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsPdf_A As Boolean
            Get
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_PDFA_BIT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_PDFA_BIT).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        Private Const FEK_PDFA_BIT As Integer = 6
        ''' <summary>
        ''' Linearized PDF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsLinearized_Pdf As Boolean
            Get
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_BIT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_PDF_BIT).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        Private Const FEK_LINEARIZED_PDF_BIT As Integer = 7

        ''' <summary>
        ''' Web Browser
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsWebBrowser As Boolean
            Get
                Try

                    ' Bit 0 is the last character of FunctionCode, so this flag can be set by any
                    ' non-empty code.
                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_WEBBROWSER Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_PDF_WEBBROWSER).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        Private Const FEK_LINEARIZED_PDF_WEBBROWSER As Integer = 0
        ''' <summary>
        ''' Voice Guidance
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsVoiceGuidance As Boolean
            Get
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_VOIVEGUIDANCE Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_PDF_VOIVEGUIDANCE).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property

        Private Const FEK_LINEARIZED_PDF_VOIVEGUIDANCE As Integer = 8

        ''' <summary>
        ''' External
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsExternal As Boolean
            Get
                Try

                    ' Bit 21 needs a code of at least 22 characters; shorter codes report False.
                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_EXTERNAL Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_EXTERNAL).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property


        Private Const FEK_LINEARIZED_EXTERNAL As Integer = 21

        ''' <summary>
        ''' Highiy efficient
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsHighiyEfficient As Boolean
            Get
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_HIGHIYEFFICIENT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_HIGHIYEFFICIENT).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property


        Private Const FEK_LINEARIZED_HIGHIYEFFICIENT As Integer = 20


        ''' <summary>
        ''' OCR
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public ReadOnly Property IsOcr As Boolean
            Get
                Try

                    If myFuncBitList Is Nothing = True OrElse myFuncBitList.Count < FEK_LINEARIZED_OCR Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_OCR).ToString = Fuc_Enable Then
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try

                Return False
            End Get
        End Property
        Private Const FEK_LINEARIZED_OCR As Integer = 14

        Private Const Fuc_Disable As String = "0"

        ''' <summary>
        ''' Bits are compared as one-character strings, so only "1" enables a function; "0", a space
        ''' or a letter all read as disabled.
        ''' </summary>
        Private Const Fuc_Enable As String = "1"

#End Region ' Bit Definitino for LK-101

#End Region 'Support Function detail 

    End Class

End Namespace
