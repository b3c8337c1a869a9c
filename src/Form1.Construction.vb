' Holds the form's shared string tables and printing objects, builds its controls on construction,
' and releases designer components on disposal.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public alval(1000, 7) As String
    Public str3(2000, 60) As String
    ''' <summary>
    ''' Visual Basic bounds are upper indices, so this table has 65001 rows of three columns.
    ''' </summary>
    Public parse1(65000, 2) As String
    Public StrResult(1010, 9) As String
    Dim PrintPageSettings As New PageSettings
    Dim PrintFont As New Font("Arial", 12)

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class catch this document's print events.
    ''' </summary>
    Private WithEvents pdoc As New PrintDocument

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
