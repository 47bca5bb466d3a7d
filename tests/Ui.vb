Imports System.Reflection
Imports OBLELIN

''' <summary>
''' Drives Form1 as a user does: clicks its controls and answers the dialogs that a click opens.
''' </summary>
Friend Module Ui
    ''' <summary>The texts of the message boxes shown during the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Function Field(target As Object, name As String) As Object
        Dim t = target.GetType()
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Function NewForm() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Raises a control's Click as the mouse does, even on a tab that is not shown.</summary>
    Public Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs action; each file dialog it opens gets the next of paths typed in and confirmed
    ''' (Nothing cancels it), and each message box is read into Messages and answered with its first button.
    ''' </summary>
    Public Sub Run(form As Form1, action As Action, ParamArray paths As String())
        Messages.Clear()
        Dim queue As New Queue(Of String)(paths)
        Dim dialogs As FileDialog() = {form.OpenFD, form.OpenFDGLSp, form.OpenFDPM, form.SaveFDExcel, form.SaveFileDialogCSV}
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If open.GetType().Name = "MessageBoxForm" AndAlso open.Visible Then
                        Messages.Add(CStr(Field(open, "msgbox_text")))
                        ' The first button: OK, or Yes where the box asks.
                        CType(Field(open, "buttons"), Button())(0).PerformClick()
                    End If
                Next
                For Each d In dialogs
                    Dim shown = TryCast(Field(d, "form"), Form)
                    If shown Is Nothing OrElse Not shown.Visible OrElse queue.Count = 0 Then Continue For
                    Dim path = queue.Dequeue()
                    If path IsNot Nothing Then CType(Field(d, "fileNameComboBox"), ComboBox).Text = path
                    ' Posted, so that a message box the click opens is answered by a later tick.
                    Dim button = CType(Field(d, If(path Is Nothing, "cancelButton", "openSaveButton")), Button)
                    shown.BeginInvoke(New Action(AddressOf button.PerformClick))
                Next
            End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Public Function Sample(name As String) As String
        Return System.IO.Path.GetFullPath(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "shared", "samples", name))
    End Function
End Module
