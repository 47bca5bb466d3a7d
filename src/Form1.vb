' Holds the form's state: one instance each of InputProcess, Gdline, CalculatedGL, ParMatch and
' CI, which are created along with the form and live as long as it does, plus the labels, grids
' and CSV save dialog it displays.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinSchedule
Imports RDotNet
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Dim inp As New InputProcess
    Dim gl As New Gdline
    Dim calGL As New CalculatedGL
    Dim pm As New ParMatch
    Dim ConfInt As New CI
    Dim lastExportRow As Integer

    'Export to excel
    Dim dgPM_dt As New DataTable

#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the control fields below are assigned before any other
    ''' code reads them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose and only if a container
            ' was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents importlnklbl As System.Windows.Forms.LinkLabel
    Friend WithEvents importlbl1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents titlelbl As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dgCIInputData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dgCIRow As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dgPMAll1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dgPM As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblduplicatecheck As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblPMWarn As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dgPMAll As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents SaveFileDialogCSV As SaveFileDialog

End Class
