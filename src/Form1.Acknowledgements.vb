' Opens an acknowledgement PDF that matches the selected interface language, starting it with the
' program associated with PDF files.
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub AcknowledgementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AcknowledgementsToolStripMenuItem.Click
        ' Only the exact value "Français" opens the French file; any other value opens the English
        ' one.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Acknowledgement_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\Acknowledgement_en.pdf")
        End If
    End Sub

End Class
