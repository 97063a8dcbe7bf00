' The form edits the light direction and color, the camera angles and distance, software vertex
' processing and the XZ line flag, all held in the shared _data object, and redraws the main view
' after each edit. Code that writes control values first sets formChange_enable to False, so the
' change handlers ignore those writes. The angle handlers pass each value through _com.getAngle,
' store the result in _data and show it again in the control. Closing the form, by Escape or OK,
' saves the settings and rebuilds the main form's device and parts.
Imports Microsoft.DirectX.Direct3D.Geometry

Public Class frm3d_Config
    '-----------------------------------------------------------------------------------------------------
    'メンバ変数宣言
    '-----------------------------------------------------------------------------------------------------
    Private formChange_enable As Boolean = False 'フォーム要素の自動変更において処理を行うかどうか設定する変数

    '-----------------------------------------------------------------------------------------------------
    'フォーム関係
    '-----------------------------------------------------------------------------------------------------
    Private Sub frm3d_Config_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'ESCキーを押すと終了（キーの処理を取得するには、フォームのKeyPreviewプロパティをTrueに）
        If e.KeyCode = Keys.Escape Then
            ' Closing here still raises FormClosed, so Escape saves and reloads just as OK does.
            Me.Close()
        End If
    End Sub
    Private Sub frm3d_ConfigLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    'フォームの表示
    Private Sub frm3d_Config_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Handlers stay off until every control has been filled from _data.
        formChange_enable = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

        ' Light angles are copied directly, while camera angles are kept in radians in _data and
        ' shown in degrees.
        numLightAngleX.Value = CDec(_data.light_AngleX)
        numLightAngleY.Value = CDec(_data.light_AngleY)

        numCameraAngleX.Value = CDec(RadianToDegree(_data.camera_AngleX))
        numCameraAngleY.Value = CDec(RadianToDegree(_data.camera_AngleY))
        numCameraAngleZ.Value = CDec(RadianToDegree(_data.camera_AngleZ))
        numCameraR.Value = CDec(_data.camera_R)

        ' The flags are stored as integers, and any value other than 1 leaves the box unchecked.
        If _data.SoftwareVertex = 1 Then
            chkSoftMode.Checked = True
        Else
            chkSoftMode.Checked = False
        End If

        If _data.XZ_Line = 1 Then
            chkXZ.Checked = True
        Else
            chkXZ.Checked = False
        End If

        formChange_enable = True
    End Sub
    Private Sub frm3d_Config_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The steps run in this order: write the settings, reset the device through frmMain, then
        ' reload the parts.
        Call _com.ini_save()
        frmMain.dx_reset()
        frmMain.parts_load()
    End Sub
    '-----------------------------------------------------------------------------------------------------
    Public Sub setNumLightAngle()
        formChange_enable = False
        numLightAngleX.Value = CDec(_data.light_AngleX)
        numLightAngleY.Value = CDec(_data.light_AngleY)
        formChange_enable = True
    End Sub
    ''' <summary>
    ''' Only the X and Y angles and the distance are refreshed here; numCameraAngleZ keeps its
    ''' current value.
    ''' </summary>
    Public Sub setNumCamera()
        formChange_enable = False
        numCameraAngleX.Value = CDec(RadianToDegree(_data.camera_AngleX))
        numCameraAngleY.Value = CDec(RadianToDegree(_data.camera_AngleY))
        numCameraR.Value = CDec(_data.camera_R)
        formChange_enable = True
    End Sub
    Private Sub numLightAngleX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numLightAngleX.ValueChanged
        If formChange_enable = True Then
            ' The value from getAngle is written back with the guard off, so the control shows
            ' exactly what is stored and the write does not run this handler again.
            Dim val As Single = _com.getAngle(CType(numLightAngleX.Value, Single))
            formChange_enable = False
            numLightAngleX.Value = CDec(val)
            formChange_enable = True
            _data.light_AngleX = val
            ' Sends the new direction to light 0 of the device before the main picture is redrawn.
            light_update()
            frmMain.setMainPicture()
            _com.save_f = True
        End If
    End Sub
    Private Sub numLightAngleY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numLightAngleY.ValueChanged
        If formChange_enable = True Then
            Dim val As Single = _com.getAngle(CType(numLightAngleY.Value, Single))
            formChange_enable = False
            numLightAngleY.Value = CDec(val)
            formChange_enable = True
            _data.light_AngleY = val
            light_update()
            frmMain.setMainPicture()
            _com.save_f = True
        End If
    End Sub
    Public Sub light_update()
        ' Uses light index 0, the same light that btnLightColor_Click initializes.
        mDX_Light.mLightSet_Direction(DD.dev, 0, _data.light_AngleX, _data.light_AngleY)
    End Sub
    Private Sub btnLightColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLightColor.Click
        ' Cancelling the dialog leaves _data, the label and the light unchanged.
        If formChange_enable = True Then
            Dim colorDLG As New ColorDialog
            colorDLG.Color = _data.lightC
            colorDLG.FullOpen = True
            If colorDLG.ShowDialog = Windows.Forms.DialogResult.OK Then
                _data.lightC = colorDLG.Color
                lblLightColor.BackColor = _data.lightC
                mDX_Light.mLightInit_Direction(DD.dev, 0, _data.lightC, System.Drawing.Color.White)
                frmMain.setMainPicture()
                _com.save_f = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all four camera controls, so a change to any of them re-reads and stores
    ''' all four values together.
    ''' </summary>
    Private Sub numCameraAngleX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCameraAngleX.ValueChanged, numCameraAngleY.ValueChanged, numCameraR.ValueChanged, numCameraAngleZ.ValueChanged
        If formChange_enable = True Then
            Dim valX As Single = _com.getAngle(CType(numCameraAngleX.Value, Single))
            _data.camera_AngleX = DegreeToRadian(valX)
            Dim valY As Single = _com.getAngle(CType(numCameraAngleY.Value, Single))
            _data.camera_AngleY = DegreeToRadian(valY)
            Dim valZ As Single = _com.getAngle(CType(numCameraAngleZ.Value, Single))
            _data.camera_AngleZ = DegreeToRadian(valZ)
            ' The distance is stored as entered and is not passed through getAngle.
            _data.camera_R = CType(numCameraR.Value, Single)
            formChange_enable = False
            numCameraAngleX.Value = CDec(valX)
            numCameraAngleY.Value = CDec(valY)
            numCameraAngleZ.Value = CDec(valZ)
            formChange_enable = True
            _com.save_f = True

            frmMain.setMainPicture()
        End If
    End Sub

    Private Sub chkSoftMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSoftMode.CheckedChanged
        If formChange_enable = True Then
            If chkSoftMode.Checked = True Then
                _data.SoftwareVertex = 1
            Else
                _data.SoftwareVertex = 0
            End If

            ' If the device cannot switch modes, the catch restores software mode in _data and in
            ' the box, with the guard off so the handler does not run again, and shows a message.
            Try
                DD.setSoftwareVertexProcessing(_data.SoftwareVertex)
            Catch ex As Exception
                _data.SoftwareVertex = 1
                formChange_enable = False
                chkSoftMode.Checked = True
                formChange_enable = True
                MsgBox("頂点処理をハードウェアモードにできませんでした")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only the stored flag and the redraw change here; unlike the angle and color handlers,
    ''' _com.save_f is not set.
    ''' </summary>
    Private Sub chkXZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkXZ.CheckedChanged
        If formChange_enable = True Then
            If chkXZ.Checked = True Then
                _data.XZ_Line = 1
            Else
                _data.XZ_Line = 0
            End If
            frmMain.setMainPicture()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saving and reloading happen in the FormClosed handler that this close triggers.
        Me.Close()
    End Sub


End Class
