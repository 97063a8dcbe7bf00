''' <summary>
''' Lets the user edit the program's folder locations and image editor path, which are kept in
''' _data. Load fills the text boxes from _data, showing each folder relative to the startup folder
''' with a leading backslash. OK can create the folders, then writes the boxes back to _data, saves
''' through _com.ini_save and closes. Escape closes the form without saving.
''' </summary>
Public Class frmPath

    ''' <summary>
    ''' Cleared when Load starts and set again only after every box has been filled.
    ''' </summary>
    Dim formEnable As Boolean = False

    Private Sub frmPath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here leaves _data unchanged and nothing is saved.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPath_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        formEnable = False
        ' A fixed single border stops the user from resizing the window.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        ' The leading backslash lets btnOK rebuild an absolute path by plain concatenation. If the
        ' call returns data, the box shows \data and OK stores StartupPath & "\data".
        txtData.Text = "\" & _com.getRelativePath(_data.data_path, Application.StartupPath)
        txtSozai.Text = "\" & _com.getRelativePath(_data.sozai_path, Application.StartupPath)
        txtModel.Text = "\" & _com.getRelativePath(_data.model_path, Application.StartupPath)
        ' The editor path is shown and stored as it stands, with no relative conversion.
        txtSoft.Text = _data.paintSoft_path
        txtPicOut.Text = "\" & _com.getRelativePath(_data.picOut_path, Application.StartupPath)
        txtVri_out.Text = "\" & _com.getRelativePath(_data.animeVid_path, Application.StartupPath)
        txtCsv_Out.Text = "\" & _com.getRelativePath(_data.animeCsv_path, Application.StartupPath)
        formEnable = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Folders are created before any value is copied into _data. If a folder cannot be created,
        ' a message is shown and _data keeps its previous values.
        ' The image editor entry is left out because it names a file, not a folder.
        If chkAutoCreate.Checked Then
            Try
                ' The same StartupPath plus box text join is used here and in the assignments
                ' below, so the folders created are the ones that get stored.
                CheckCreate_Folder(Application.StartupPath & txtData.Text)
                CheckCreate_Folder(Application.StartupPath & txtSozai.Text)
                CheckCreate_Folder(Application.StartupPath & txtModel.Text)
                CheckCreate_Folder(Application.StartupPath & txtPicOut.Text)
                CheckCreate_Folder(Application.StartupPath & txtVri_out.Text)
                CheckCreate_Folder(Application.StartupPath & txtCsv_Out.Text)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
                Exit Sub
            End Try
        End If

        ' Reached only when folder creation is unchecked or every creation succeeded.
        _data.data_path = Application.StartupPath & txtData.Text
        _data.sozai_path = Application.StartupPath & txtSozai.Text
        _data.model_path = Application.StartupPath & txtModel.Text
        _data.picOut_path = Application.StartupPath & txtPicOut.Text
        _data.animeVid_path = Application.StartupPath & txtVri_out.Text
        _data.animeCsv_path = Application.StartupPath & txtCsv_Out.Text
        _data.paintSoft_path = txtSoft.Text


        ' Saving comes after every field is assigned, so the saved settings hold the whole new set
        ' together.
        _com.ini_save()
        Me.Close()
    End Sub

    Private Sub btnData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnData.Click
        ' The current box text is passed as the dialog's starting point, and the returned value
        ' replaces the box text.
        txtData.Text = _com.getFolderPath_fromDialog(txtData.Text, Me)
    End Sub

    Private Sub btnSozai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSozai.Click
        txtSozai.Text = _com.getFolderPath_fromDialog(txtSozai.Text, Me)
    End Sub

    Private Sub btnModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModel.Click
        txtModel.Text = _com.getFolderPath_fromDialog(txtModel.Text, Me)
    End Sub

    Private Sub btnSoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoft.Click
        Dim op As New OpenFileDialog
        Dim dirName As String

        ' An empty box starts the dialog in Program Files. Otherwise the folder of the stored exe
        ' path is given as the start location.
        If txtSoft.Text = "" Then
            dirName = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Else
            ' GetDirectoryName gives the folder part, so C:\Tools\paint.exe starts the dialog in
            ' C:\Tools.
            dirName = IO.Path.GetDirectoryName(txtSoft.Text)
        End If

        ' Only .exe files are listed in the dialog.
        op.Filter = "EXEファイル|*.exe"
        op.InitialDirectory = dirName

        If op.ShowDialog(Me) = DialogResult.OK Then
            txtSoft.Text = op.FileName
        End If
    End Sub

    Private Sub btnPicOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicOut.Click
        txtPicOut.Text = _com.getFolderPath_fromDialog(txtPicOut.Text, Me)
    End Sub

    Private Sub btnAnimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVri_Out.Click
        ' Same pattern as the other folder buttons: the current text is passed in and the returned
        ' value replaces it.
        txtVri_out.Text = _com.getFolderPath_fromDialog(txtVri_out.Text, Me)


    End Sub


    Private Sub btnCsv_Out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv_Out.Click
        txtCsv_Out.Text = _com.getFolderPath_fromDialog(txtCsv_Out.Text, Me)
    End Sub

    ''' <summary>
    ''' The box values are read only when OK is clicked, so nothing happens on each edit.
    ''' </summary>
    Private Sub txtCsv_Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCsv_Out.TextChanged

    End Sub

    Private Sub txtSozai_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSozai.TextChanged

    End Sub

    Private Sub txtData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtData.TextChanged

    End Sub

    Private Sub txtPicOut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPicOut.TextChanged

    End Sub

    Private Sub txtVri_out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVri_out.TextChanged

    End Sub

    ''' <summary>
    ''' CreateDirectory also makes any missing parent folders. Its exceptions are not caught here,
    ''' so they reach the Try block in btnOK_Click.
    ''' </summary>
    Private Sub CheckCreate_Folder(ByVal str As String)
        If Not IO.Directory.Exists(str) Then
            IO.Directory.CreateDirectory(str)
        End If
    End Sub

    ''' <summary>
    ''' The checkbox is read only inside btnOK_Click, so changing it has no effect until then.
    ''' </summary>
    Private Sub chkAutoCreate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoCreate.CheckedChanged
       
    End Sub

End Class
