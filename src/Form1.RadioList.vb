' Declares a ListView field and four ColumnHeader fields for the form, each declared WithEvents.
Imports System
Imports System.IO.Ports
Imports System.Drawing.Printing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' WithEvents lets Handles clauses in Form1 attach to these controls' events.
    ''' </summary>
    Private WithEvents lvRadios As System.Windows.Forms.ListView
    Private WithEvents cbRadioAddress As System.Windows.Forms.ColumnHeader
    Private WithEvents cbRadioAPI As System.Windows.Forms.ColumnHeader
    Private WithEvents cbRadioConnectable As System.Windows.Forms.ColumnHeader
    Private WithEvents cbRadioDiscoverable As System.Windows.Forms.ColumnHeader
End Class
