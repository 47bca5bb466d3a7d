' Loads a water-quality input file and a guideline file into grids, then prepares parameter
' matching between them. Importing reads Excel sheets through inp, or CSV text through a
' clsFileHandler into inp, binds the result to dgData and reports missing values through
' InputErrors. Browsing for guidelines reads the file through gl, copies it into calGL.SpecialGL
' and gives it, with inp.InData, to pm to build the matching grids. Data must be imported before
' guidelines are loaded, since the guideline step reads inp.InData and any exception there ends in
' the guideline error message.
Imports System.IO
Imports System.Data.OleDb
Imports Infragistics.Win


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared reader that each CSV load replaces with a new instance, so its delimiter and row
    ''' settings always come from the most recent load.
    ''' </summary>
    Private Shared oFH As New clsFileHandler
    Private Sub ImportBrowseFilebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportBrowseFilebtn.Click
        Try

            importProgBar.Visible = True
            importProgBar.Value = 0

            Dim strExt As String
            ' Reset returns the dialog's properties to their defaults, so no title, filter or file
            ' name from an earlier use carries over.
            OpenFD.Dispose()
            OpenFD.Reset()
            ' Only the data and guideline-browse controls are shown; index period, detection
            ' limit, CI and parameter-matching controls stay hidden until a guideline file is
            ' loaded.
            glrichtxt.Visible = True
            gllnklbl.Visible = True
            Me.BrowseGLbtn.Visible = True
            glnametxt.Visible = True
            Me.GLselectchk.Visible = False
            glrichtxt1.Visible = False
            Me.importdataloadlbl.Visible = False
            Me.startDtcal.Visible = False
            Me.enddtcal.Visible = False
            Me.indperlbl3.Visible = False
            Me.indperlbl4.Visible = False
            Me.IndexPeriodOpt.Visible = False
            Me.loadIndexdrop.Visible = False
            Me.startDtcal.Visible = False
            Me.enddtcal.Visible = False
            Me.indperlbl3.Visible = False
            Me.indperlbl4.Visible = False
            citxt.Visible = False
            lblDetLimSel.Visible = False
            DetLimitOpt.Visible = False
            CIbtn.Visible = False
            pmtxt.Visible = True
            pmloadtxt.Visible = False
            loadPMbtn.Visible = False
            ExpPMBtn.Visible = False
            ExpExcelbtn.Visible = False
            ClearAllGrid()

            OpenFD.InitialDirectory = "C:\"
            ' The language test is an exact string comparison, so any other value falls through to
            ' English text.
            If inp.CheckLanguage = "Français" Then
                OpenFD.Title = "Ouvrez le fichier d'entrée IQE"
            Else
                OpenFD.Title = "Open Input WQI File"
            End If

            OpenFD.Filter = "Excel files (*.xls,*.xlsx, *.csv)|*.xls;*.xlsx;*.csv"

            ' The dialog result is not checked; on cancel FileName is empty, the text box becomes
            ' empty and the empty-name branch below only hides the index dropdown.
            OpenFD.ShowDialog()
            Me.Refresh()
            importProgBar.Visible = True
            importProgBar.Value = 25
            inp.fName = OpenFD.FileName


            importfnametxt.Text = inp.fName
            If inp.CheckLanguage = "Français" Then
                WQIDataTab.Tabs(0).Text = "Fichier de données actuel: " & inp.fName
                cursettlbl2.Text = "Fichier d'entrée: " & inp.fName
            Else
                WQIDataTab.Tabs(0).Text = "Current data file: " & inp.fName
                cursettlbl2.Text = "Input file: " & inp.fName

            End If
            If importfnametxt.Text <> "" Then


                ' The filter string has a single entry, so a chosen file gives FilterIndex 1;
                ' other indexes do nothing.
                Select Case OpenFD.FilterIndex
                    Case 1

                        ' Lowercasing lets ".XLS" or ".Xlsx" take the workbook path as well.
                        strExt = Path.GetExtension(inp.fName).ToLower
                        ' Excel extensions, in any case, are read as workbooks; any other
                        ' extension goes to the CSV reader.
                        If strExt = ".xls" Or strExt = ".xlsx" Then
                            loadTblDrop.DisplayMember = "TABLE_NAME"
                            ' The sheet list is bound with TABLE_NAME as display member, so that
                            ' column of the returned table supplies the names shown.
                            loadTblDrop.DataSource = inp.GetSheetName()
                            importdataloadlbl.Visible = True
                            loadTblDrop.Visible = True
                            ' The dropdown's current index chooses which sheet
                            ' GetExcelFileFromSheet reads, so it must be set before the load.
                            inp.ExcelSheet = loadTblDrop.SelectedIndex

                            dgData.DataSource = inp.GetExcelFileFromSheet()
                            dgData.DataBind()
                            importProgBar.Value = 50
                            ' Missing-value checking runs only after the data is bound, so the
                            ' grid shows the data behind any warning.
                            InputErrors()
                        Else

                            importdataloadlbl.Visible = False
                            loadTblDrop.Visible = False


                            ' CSV files are read with a comma delimiter, headers on row 0 and data
                            ' from row 1; the table is handed to inp before GetCSVFile builds the
                            ' grid source.
                            oFH = New clsFileHandler(importfnametxt.Text)
                            oFH.Delimiter = ","
                            oFH.DataRow1 = 1
                            oFH.HeaderRow = 0
                            inp.CSVtoTable = oFH.CSVToTable

                            dgData.DataSource = inp.GetCSVFile()
                            dgData.DataBind()
                            importProgBar.Value = 50
                            InputErrors()
                        End If
                    Case Else

                End Select

            Else

                loadIndexdrop.Visible = False
                importProgBar.Value = 50
            End If

            ' The Import Data tab is found by its caption in either language, so renaming that tab
            ' would stop it being selected.
            For Each oTab As Infragistics.Win.UltraWinTabControl.UltraTab In WQIUTC.Tabs


                If oTab.Text = "Importez les données" Or oTab.Text = "Import Data" Then

                    oTab.Selected = True
                End If


            Next
            ' The bar reaches 100, is hidden, then reset to 0 for the next import.
            importProgBar.Value = 100
            importProgBar.Visible = False
            importProgBar.Value = 0
        Catch ex As Exception
            If inp.CheckLanguage = "Français" Then
                MessageBox.Show("Erreur d'ouverture du fichier!", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                importProgBar.Value = 0
                importProgBar.Visible = False
            Else
                MessageBox.Show("Error in file loading!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                importProgBar.Value = 0
                importProgBar.Visible = False
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Rereads the workbook when another sheet is chosen; the grid is cleared first so the old
    ''' sheet does not stay visible while the new one loads.
    ''' </summary>
    Private Sub loadTblDrop_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadTblDrop.SelectedIndexChanged
        Me.dgData.DataSource = Nothing
        Me.dgData.Refresh()
        Select Case OpenFD.FilterIndex
            Case 1
                ' File name, sheet name and index are copied into inp before the read, because
                ' GetExcelFileFromSheet works from those properties.
                inp.fName = Me.importfnametxt.Text
                inp.tName = Me.loadTblDrop.Text
                inp.ExcelSheet = loadTblDrop.SelectedIndex
                ' An empty sheet name skips the read and leaves the grid cleared.
                If Me.loadTblDrop.Text <> "" Then


                    dgData.DataSource = inp.GetExcelFileFromSheet()
                    dgData.DataBind()
                End If
            Case Else
        End Select

        For Each oTab As Infragistics.Win.UltraWinTabControl.UltraTab In WQIUTC.Tabs


            If oTab.Text = "Importez les données" Or oTab.Text = "Import Data" Then

                oTab.Selected = True
            End If


        Next


    End Sub
    'Checks the input data for null values and sets the error box and messagebox
    Private Function InputErrors() As Boolean
        ' Keeps calGL's language in step with inp before the message is built.
        calGL.CheckLanguage = inp.CheckLanguage
        Dim ermsg As String
        ' A non-empty inp.dMiss marks missing data; it is shown in a bold orange-red label and a
        ' message box, and the function returns True. An empty dMiss hides the label and returns
        ' False.
        If inp.dMiss <> "" Then
            Me.lblinpErr.ForeColor = Color.OrangeRed
            lblinpErr.Font = New Font("Arial", 8, FontStyle.Bold)
            ermsg = inp.dMiss
            lblinpErr.Text = ermsg
            lblinpErr.Visible = True
            MessageBox.Show(ermsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            lblinpErr.Font = New Font("Arial", 8, FontStyle.Regular)
            ermsg = ""
            lblinpErr.Text = ""
            lblinpErr.Visible = False

        End If
        If ermsg <> "" Then
            Return True
        Else
            Return False
        End If

    End Function
    'used to check for errors Before calculating the desired WQI 
    Private Function InputErrorCheck() As Boolean
        ' Delegates to InputErrors, so calling it also refreshes the error label and may show the
        ' message box.
        If InputErrors() = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Loads a guideline file and rebuilds the parameter-matching grids from it and the imported
    ''' data.
    ''' </summary>
    Private Sub BrowseGLbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseGLbtn.Click
        Me.GLselectchk.Visible = True
        glrichtxt1.Visible = True
        ExportUsrGLbtn.Visible = True


        ' The select-all box starts unchecked, matching the per-row checkboxes that are cleared
        ' after loading.
        GLselectchk.Checked = False
        If inp.CheckLanguage = "Français" Then
            GLselectchk.Text = "Sélectionner toutes les recommandations, ou"

        Else
            GLselectchk.Text = "Select All Guidelines, or"
        End If
        gl.CheckLanguage = inp.CheckLanguage

        calGL.CheckLanguage = inp.CheckLanguage
        CompWQIbtn.Visible = False
        ExpExcelbtn.Visible = False
        ' All matching grids are cleared first so results from an earlier guideline file are not
        ' left on screen if this load fails.
        dgGL.DataSource = Nothing
        dgGL.Refresh()
        dgPM.DataSource = Nothing
        dgPM.Refresh()
        dgPMAll.DataSource = Nothing
        dgPMAll.Refresh()
        dgPMAll1.DataSource = Nothing
        dgPMAll1.Refresh()
        loadIndexdrop.Visible = True
        Me.IndexPeriodOpt.Visible = True

        startDtcal.Visible = False
        enddtcal.Visible = False
        indperlbl3.Visible = False
        indperlbl4.Visible = False
        pmtxt.Visible = True
        pmloadtxt.Visible = True
        loadPMbtn.Visible = True
        ExpPMBtn.Visible = True
        Try
            OpenFDGLSp.Dispose()
            OpenFDGLSp.Reset()
            OpenFDGLSp.InitialDirectory = "C:\"
            If inp.CheckLanguage = "Français" Then
                OpenFDGLSp.Title = "Ouvrez le fichier des recommandations"
            Else
                OpenFDGLSp.Title = "Open Guideline File"
            End If

            OpenFDGLSp.Filter = "Excel files (*.xls,*.xlsx, *.csv)|*.xls;*.xlsx;*.csv"


            OpenFDGLSp.ShowDialog()
            Me.Refresh()
            ' The same file name goes to calGL and gl, since both read the guideline file.
            calGL.glfName = OpenFDGLSp.FileName
            gl.glfName = OpenFDGLSp.FileName
            Me.glnametxt.Text = OpenFDGLSp.FileName
            If inp.CheckLanguage = "Français" Then

                cursettlbl3.Text = "Fichier des recommandations:" & OpenFDGLSp.FileName
            Else
                cursettlbl3.Text = "Guideline file: " & OpenFDGLSp.FileName
            End If


            If inp.CheckLanguage = "Français" Then
                WQIGLTab.Tabs(0).Text = "Fichier des recommandations actuel: " & OpenFDGLSp.FileName
            Else
                WQIGLTab.Tabs(0).Text = "Current Guideline file: " & OpenFDGLSp.FileName
            End If

            Dim strExt As String

            ' The extension comes from the text box, which was just set to the dialog's file name.
            strExt = Path.GetExtension(glnametxt.Text).ToLower

            Dim glfile As New DataTable
            If strExt = ".xls" Or strExt = ".xlsx" Then
                Me.dgGL.DataSource = gl.GetGlExcelFile()
                dgGL.DataBind()
                ' glfile is filled by a second call rather than taken from the grid's source, so
                ' the grid and glfile hold separate tables.
                glfile = gl.GetGlExcelFile()
            Else
                oFH = New clsFileHandler(glnametxt.Text)
                oFH.Delimiter = ","
                oFH.DataRow1 = 1
                oFH.HeaderRow = 0
                gl.CSVtoTable = oFH.CSVToTable

                Me.dgGL.DataSource = gl.GetGlCSVFile()
                dgGL.DataBind()
                glfile = gl.GetGlCSVFile()
            End If

            ' Column 0 is the selection checkbox set up in dgGL_InitializeLayout; every row starts
            ' unselected.
            For i As Integer = 0 To dgGL.Rows.Count - 1
                Me.dgGL.Rows(i).Cells(0).Value = False
            Next


            ' Copy gives calGL its own table, independent of the one read here.
            calGL.SpecialGL = glfile.Copy()



            ' pm needs both the guidelines and the imported data; without an earlier import this
            ' step fails into the error message below.
            pm.InGdline = calGL.SpecialGL
            pm.Indata = inp.InData



            dgPM_dt = Nothing
            dgPM_dt = pm.MatchParameters()
            ' Any row count other than one gets an extra row: 0 rows become 1, 2 become 3, and 1
            ' stays as is.
            If dgPM_dt.Rows.Count <> 1 Then
                dgPM_dt.Rows.Add()
            End If

            Me.dgPM.DataSource = dgPM_dt
            dgPM.DataBind()
            ' Every column from index 1 becomes a dropdown and row 0 starts as "Not Matched";
            ' column 0 is left as it is.
            For ab As Integer = 1 To dgPM.Rows.Band.Columns.Count - 1
                Me.dgPM.DisplayLayout.Bands(0).Columns(ab).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                Me.dgPM.Rows(0).Cells(ab).Value = "Not Matched"
            Next
            ' Each grid gets the result of its own MatchedUnmatchedPar call.
            Me.dgPMAll.DataSource = pm.MatchedUnmatchedPar()
            dgPMAll.DataBind()
            Me.dgPMAll1.DataSource = pm.MatchedUnmatchedPar()
            dgPMAll1.DataBind()
            ChangedgPMAllColor()
            ' ParamMatchWarn receives the column count of a fresh MatchParameters result, not of
            ' dgPM_dt, which was built from an earlier call.
            ParamMatchWarn(pm.MatchParameters().Columns.Count)
            For Each oTab As Infragistics.Win.UltraWinTabControl.UltraTab In WQIUTC.Tabs


                If oTab.Text = "Guidelines" Or oTab.Text = "Recommandations" Then

                    oTab.Selected = True
                End If


            Next
        Catch ex As Exception
            ' The message lists the guideline headers the file is expected to contain.
            If inp.CheckLanguage = "Français" Then
                MessageBox.Show("Erreur de téléchargement du fichier des recommandations! Assurez-vous que les données aient été correctements téléchargées et que le ficher des recommandations ait été formaté adéquatement. Les en-têtes suivants pour les recommandations doivent exister: PARAMETER_ID, EXCEED_IF, LOWER_LIMIT, UPPER_LIMIT, HARDNESS_LOWER, HARDNESS_UPPER, SEASON_START, SEASON_FINISH", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Error in loading guidelines! Ensure data has been imported properly and that the guideline file has proper formatting. The following guideline headers must exist: PARAMETER_ID, EXCEED_IF, LOWER_LIMIT, UPPER_LIMIT, HARDNESS_LOWER, HARDNESS_UPPER, SEASON_START, SEASON_FINISH", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try
    End Sub
    ''' <summary>
    ''' Column 0 becomes a checkbox column and EXCEED_IF a dropdown filled from calGL.Vlist;
    ''' existing EXCEED_IF entries are rewritten in uppercase.
    ''' </summary>
    Private Sub dgGL_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgGL.InitializeLayout
        Dim ch As Infragistics.Win.UltraWinGrid.UltraGridColumn = Me.dgGL.DisplayLayout.Bands(0).Columns(0)
        ch.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

        Dim EIcol As Infragistics.Win.UltraWinGrid.UltraGridColumn = Me.dgGL.DisplayLayout.Bands(0).Columns("EXCEED_IF")
        EIcol.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        EIcol.ValueList = calGL.Vlist()
        For i As Integer = 0 To dgGL.Rows.Count - 1
            Me.dgGL.Rows(i).Cells("EXCEED_IF").Value = Me.dgGL.Rows(i).Cells("EXCEED_IF").Text.ToUpper
        Next
    End Sub
End Class
