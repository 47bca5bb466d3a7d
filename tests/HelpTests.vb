Imports System.Reflection

Public Class HelpTests
    <Fact>
    Public Sub HelpItemsAndLinksOpenThePdfBesideTheProgramInTheUserLanguage()
        ' The PDF viewer is replaced by a script that notes the file it is asked to open.
        Dim log = ExportTests.TempFile("opened.txt")
        Dim viewer = Path.Combine(Path.GetDirectoryName(log), "viewer")
        System.IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & log & "'" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", viewer)
        Using f = NewForm()
            Dim expected As New List(Of String)
            For Each language In {"en", "fr"}
                If language = "fr" Then f.FrenchToolStripMenuItem.PerformClick()
                f.AboutToolStripMenuItem.PerformClick()
                f.UsingCalculatorToolStripMenuItem.PerformClick()
                f.CIInstallToolStripMenuItem.PerformClick()
                f.DisclaimerToolStripMenuItem.PerformClick()
                f.AcknowledgementsToolStripMenuItem.PerformClick()
                For Each link In {f.importlnklbl, f.gllnklbl}
                    GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                Next
                expected.AddRange({"About", "Requirements", "R_Prog_Instruction", "Disclaimer", "Acknowledgement", "ImportWQMDat", "ParamAndGL"}.Select(Function(d) $"{d}_{language}.pdf"))
            Next
            Dim opened As String() = {}
            For i = 1 To 100
                If System.IO.File.Exists(log) Then opened = System.IO.File.ReadAllLines(log)
                If opened.Length >= expected.Count Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal(expected.OrderBy(Function(s) s), opened.Select(Function(p) Path.GetFileName(p)).OrderBy(Function(s) s))
            Assert.All(opened, Sub(p) Assert.Equal(Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory).TrimEnd("/"c), Path.GetDirectoryName(p)))
        End Using
    End Sub
End Class
