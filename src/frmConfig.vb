''' <summary>
''' Lets the user edit shared settings held in _data: screen width and height, line color, and a
''' background color whose alpha is edited apart from its RGB. On show, _data fills the controls. OK
''' writes them back, saves through _com.ini_save, closes, then has frmMain reinitialise, reload and
''' resize. Escape closes without saving.
''' </summary>
Public Class frmConfig

    Private Sub btnBackColor_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnBackColor.Click

        Dim cd As New ColorDialog()
        ' The dialog opens on the label's current color, so Cancel leaves it unchanged.
        cd.Color = lblBackColor.BackColor

        If cd.ShowDialog() = DialogResult.OK Then
            '選択された色を表示
            lblBackColor.BackColor = cd.Color
        End If

    End Sub

    Private Sub btnLineColor_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnLineColor.Click

        Dim cd As New ColorDialog()
        cd.Color = lblLineColor.BackColor

        If cd.ShowDialog() = DialogResult.OK Then
            '選択された色を表示
            lblLineColor.BackColor = cd.Color
        End If

    End Sub

    Private Sub numWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numWidth.ValueChanged

    End Sub

    Private Sub numHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numHeight.ValueChanged

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        _data.screenW = numWidth.Value
        _data.screenH = numHeight.Value
        _data.lineC = lblLineColor.BackColor
        With lblBackColor.BackColor     ' 背景色の設定
            ' Joins numBackA's alpha with the label's RGB; for example, alpha 128 and a label of
            ' (10,20,30) give ARGB (128,10,20,30).
            _data.backC = Color.FromArgb(numBackA.Value, .R, .G, .B)
        End With

        _com.ini_save()

        Me.Close()

        ' These calls run after Close and use the values just stored in _data.
        frmMain.dx_reset()      '(DirectXの再初期化)
        frmMain.parts_load()    '画像の再読み込み
        frmMain.setPicMainSize()

        _com.save_f = True
    End Sub

    Private Sub frmConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Edits are dropped because nothing is copied back to _data.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmConfig_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        numWidth.Value = _data.screenW
        numHeight.Value = _data.screenH
        lblLineColor.BackColor = _data.lineC
        numBackA.Value = _data.backC.A
        ' Alpha is set to 255 so the label shows the color opaque, since alpha lives in numBackA.
        lblBackColor.BackColor = Color.FromArgb(255, _data.backC.R, _data.backC.G, _data.backC.B)
    End Sub
End Class
