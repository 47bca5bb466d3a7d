Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' The Win32 code tells apart a help PDF that was found from one that was not, so each item's exact
''' file name can be checked without a PDF viewer.
''' </summary>
Public Class HelpTests
    ''' <summary>
    ''' The Win32 error that Process.Start raised in the handler: Mono refuses every document with
    ''' 5 (access denied) once the file is found, and says 2 when it is missing.
    ''' </summary>
    Private Shared Function StartError(open As Action) As Integer
        Dim e = Record.Exception(open)
        ' Items started through reflection, the link labels, come back wrapped in
        ' TargetInvocationException, so the loop unwraps them. Menu items clicked with
        ' PerformClick throw directly and skip the loop.
        While TypeOf e Is TargetInvocationException
            e = e.InnerException
        End While
        Return CType(e, Win32Exception).NativeErrorCode
    End Function

    <Fact>
    Public Sub HelpItemsAndLinksStartThePdfBesideTheProgramInTheUserLanguage()
        Using f = NewForm()
            ' OnLinkClicked is protected, so reflection raises LinkClicked for the label's first
            ' link without a mouse.
            Dim onLinkClicked = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Each key is the base name of a PDF, and its action opens the help item that should
            ' use that file.
            Dim items As New Dictionary(Of String, Action) From {
                {"About", AddressOf f.AboutToolStripMenuItem.PerformClick},
                {"Requirements", AddressOf f.UsingCalculatorToolStripMenuItem.PerformClick},
                {"R_Prog_Instruction", AddressOf f.CIInstallToolStripMenuItem.PerformClick},
                {"Disclaimer", AddressOf f.DisclaimerToolStripMenuItem.PerformClick},
                {"Acknowledgement", AddressOf f.AcknowledgementsToolStripMenuItem.PerformClick},
                {"ImportWQMDat", Sub() onLinkClicked.Invoke(f.importlnklbl, {New LinkLabelLinkClickedEventArgs(f.importlnklbl.Links(0))})},
                {"ParamAndGL", Sub() onLinkClicked.Invoke(f.gllnklbl, {New LinkLabelLinkClickedEventArgs(f.gllnklbl.Links(0))})}}
            ' English runs first because the form starts in English. After the French click, every
            ' later item must use the _fr file.
            For Each language In {"en", "fr"}
                If language = "fr" Then f.FrenchToolStripMenuItem.PerformClick()
                For Each item In items
                    ' For example, About_fr.pdf in the program's folder.
                    Dim pdf = Path.Combine(Application.StartupPath, $"{item.Key}_{language}.pdf")
                    Assert.Equal(5, StartError(item.Value))
                    ' Without its file the same item finds nothing: it names exactly that file.
                    System.IO.File.Move(pdf, pdf & ".away")
                    ' Finally moves the PDF back even when the assertion fails, so later items and
                    ' tests still find it.
                    Try
                        Assert.Equal(2, StartError(item.Value))
                    Finally
                        System.IO.File.Move(pdf & ".away", pdf)
                    End Try
                Next
            Next
        End Using
    End Sub
End Class
