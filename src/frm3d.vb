' Provides a dialog for editing the 3D shape of the part selected in frmMain.listParts, and writes
' every edit straight into that part's entry in _data.data. setForm loads the part into the tabs
' and controls, and Change_Template writes the controls back and reloads the model with
' _com.load_Model before redrawing. The shape is coded as an integer in _com.SelectType: 0 Plate,
' 1 Box, 2 Sphere, 3 Cylinder, 4 Torus, 5 Teapot, 6 File. That code doubles as the tab index, so
' the tab order must match it. Programmatic control updates are kept from feeding back into the
' data by clearing formEnable here and frmMain.formEnable on the main form.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Public Class frm3d
    ''' <summary>
    ''' Guard flag shared by every handler here. While it is False, value-change and scroll events
    ''' leave the part data alone, so code can fill controls without each assignment triggering a
    ''' model reload or a re-sync.
    ''' </summary>
    Private formEnable As Boolean = False

    ''' <summary>
    ''' Escape closes the dialog. Edits are already written to the part as they happen, so closing
    ''' loses nothing.
    ''' </summary>
    Private Sub frm3d_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frm3d_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Builds the dialog each time it is shown: fixed size, defaults first, then the selected
    ''' part's own values, then one write-back through Change_Template so the part's data matches
    ''' the controls.
    ''' </summary>
    Private Sub frm3d_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim s As Integer

        s = frmMain.listParts.SelectedIndex

        '起動時はリサイズ不可
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' Keeps the resetForm and setForm assignments below from reaching Change_Template through
        ' udTemp_ValueChanged.
        formEnable = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        'フォーム値のリセット
        resetForm()

        'メインリストから現在のパーツを参照
        If s >= 0 Then
            setForm(s)
            Me.formEnable = False
        End If
        ' Enabled only after the controls hold their final values. Change_Template then rewrites
        ' the part from the tab chosen by setForm; with no part selected, Change_Template does
        ' nothing.
        formEnable = True
        Change_Template()

        setFormEnable(_com.SelectType)
        EvviLor.frmMain.setFormData(s)
        mControl.mSet_Increment(Me.tabParam, 0.1)
    End Sub

    ''' <summary>
    ''' Despite its name, this runs when the form itself is hovered and when any listed control
    ''' gains focus. It shows the help line for the sender in lblHelp.
    ''' </summary>
    Private Sub Form_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
MyBase.MouseHover, _
numPlateLength.GotFocus, _
numPlateHen.GotFocus, _
numSphereR.GotFocus, _
numSphereDivX.GotFocus, _
numSphereDivY.GotFocus, _
numCylinderDivY.GotFocus, _
numCylinderLength.GotFocus, _
numCylinderDivX.GotFocus, _
numTorusRing.GotFocus, _
numTorusHen.GotFocus, _
numTorusInR.GotFocus, _
numTorusOutR.GotFocus, _
numCylinderTopR.GotFocus, _
numCylinderDownR.GotFocus, _
txtFile.GotFocus, _
btnFile.GotFocus, _
numReferenceAlpha.GotFocus, _
btnDrawColor.GotFocus, _
barBrightness.GotFocus, _
numBrightness.GotFocus, _
barSpecularSharpness.GotFocus, _
numSpecularSharpness.GotFocus, _
barSpecular.GotFocus, _
numSpecular.GotFocus, _
rdFile_Picture.GotFocus, _
rdFile_X.GotFocus, _
numBoxX.GotFocus, _
numBoxY.GotFocus, _
numBoxZ.GotFocus


        Dim c As Control = CType(sender, Control)

        setHelp_jp(c.Handle)

    End Sub
    ''' <summary>
    ''' Finds the help text by comparing window handles. A handle that matches no case, such as the
    ''' form's own on hover, leaves msg empty and clears the label. The same happens for btnFile and
    ''' btnDrawColor.
    ''' </summary>
    Private Sub setHelp_jp(ByVal h As IntPtr)

        Dim msg As String = ""
        Select Case h
            Case numPlateLength.Handle
                msg = "辺の長さ：１辺あたりの長さを設定します"
            Case numPlateHen.Handle
                numPlateHen.Value.ToString()
                msg = "辺の数：辺の数を設定します。正n角形のプレートが作成されます"
            Case numBoxX.Handle
                msg = "辺の長さX：X方向の辺の長さを設定します"
            Case numBoxY.Handle
                msg = "辺の長さX：Y方向の辺の長さを設定します"
            Case numBoxZ.Handle
                msg = "辺の長さX：Z方向の辺の長さを設定します"
            Case numSphereR.Handle
                msg = "半径：球体の半径を設定します"
            Case numSphereDivX.Handle
                msg = "横分割：球体の横方向へのなめらかさを設定します"
            Case numSphereDivY.Handle
                msg = "縦分割：球体の縦方向へのなめらかさを設定します"
            Case numCylinderLength.Handle
                msg = "長さ：オブジェクトの長さを設定します"
            Case numCylinderTopR.Handle
                msg = "半径１：オブジェクトの端の半径を設定します"
            Case numCylinderDownR.Handle
                msg = "半径２：オブジェクトの端の半径を設定します"
            Case numCylinderDivX.Handle
                msg = "横分割：オブジェクトの横方向へのなめらかさを設定します"
            Case numCylinderDivY.Handle
                msg = "縦分割：オブジェクトの縦方向へのなめらかさを設定します"
            Case numTorusInR.Handle
                msg = "太さ：リングの太さを設定します"
            Case numTorusOutR.Handle
                msg = "大きさ：リングの大きさを設定します"
            Case numTorusHen.Handle
                msg = "分割数：リングのなめらかさを設定します"
            Case numTorusRing.Handle
                numTorusRing.Value.ToString()
                msg = "辺の数：リングの辺の数を設定します。正n角形のリングが作成されます"
            Case rdFile_Picture.Handle
                msg = "画像ファイルを使用します。「参照」ボタンから画像ファイルを選択します"
            Case rdFile_X.Handle
                msg = "Xファイルを使用します。「参照」ボタンからXファイルを選択します"
            Case txtFile.Handle
                msg = "ファイル：「参照」ボタンから使用するファイルを選択してください"
            Case btnFile.Handle
                msg = ""
            Case numReferenceAlpha.Handle
                msg = "アルファテスト：指定したアルファ値以下のピクセルを無視します"
            Case btnDrawColor.Handle
                msg = ""
            Case barBrightness.Handle, numBrightness.Handle
                msg = "明るさ：オブジェクトの明るさを設定します"
            Case barSpecular.Handle, numSpecular.Handle
                msg = "反射光：オブジェクトの反射光の度合いを設定します"
            Case barSpecularSharpness.Handle, numSpecularSharpness.Handle
                msg = "反射強度：ハイライトの鮮明さを設定します"
        End Select

        lblHelp.Text = msg

    End Sub
    ''' <summary>
    ''' Default values for every shape tab. Shown calls this before setForm, so tabs for shapes
    ''' other than the part's own start from these values. The ValueChanged events this fires do
    ''' nothing, because formEnable is False at that point.
    ''' </summary>
    Private Sub resetForm()

        Me.numPlateLength.Value = 1
        Me.numPlateHen.Value = 3

        Me.numBoxX.Value = 1
        Me.numBoxY.Value = 1
        Me.numBoxZ.Value = 1

        Me.numCylinderDivX.Value = 32
        Me.numCylinderDivY.Value = 1
        Me.numCylinderDownR.Value = 1
        Me.numCylinderLength.Value = 3
        Me.numCylinderTopR.Value = 1

        Me.numSphereR.Value = 1
        Me.numSphereDivX.Value = 64
        Me.numSphereDivY.Value = 64

        Me.numTorusHen.Value = 32
        ' Default ring thickness of about 0.3; the literal is that value as a Single widened to
        ' Double.
        Me.numTorusInR.Value = 0.300000011920929D
        Me.numTorusOutR.Value = 1
        Me.numTorusRing.Value = 32

        Me.numReferenceAlpha.Value = 0

    End Sub

    ''' <summary>
    ''' Any shape parameter change rebuilds the selected part's model at once. Nothing happens
    ''' without a selected part, or while either form's guard flag is cleared.
    ''' </summary>
    Private Sub udTemp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles numPlateLength.ValueChanged, _
    numPlateHen.ValueChanged, _
    numSphereR.ValueChanged, _
    numSphereDivX.ValueChanged, _
    numSphereDivY.ValueChanged, _
    numCylinderDivY.ValueChanged, _
    numCylinderLength.ValueChanged, _
    numCylinderDivX.ValueChanged, _
    numTorusRing.ValueChanged, _
    numTorusHen.ValueChanged, _
    numTorusInR.ValueChanged, _
    numTorusOutR.ValueChanged, _
    numCylinderTopR.ValueChanged, _
    numCylinderDownR.ValueChanged, _
    numBoxX.ValueChanged, _
    numBoxY.ValueChanged, _
    numBoxZ.ValueChanged


        If frmMain.listParts.SelectedIndex >= 0 Then
            If frmMain.formEnable <> False Then
                If Me.formEnable Then
                    Change_Template()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs turns the part into the shape of the new tab and uses the values already in
    ''' that tab's controls. setForm changes the tab while formEnable is False, so loading a part
    ''' does not get here.
    ''' </summary>
    Private Sub tabParam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabParam.SelectedIndexChanged
        If tabParam.SelectedIndex >= 0 Then
            Dim s As Integer

            s = frmMain.listParts.SelectedIndex

            If s >= 0 Then
                If frmMain.formEnable <> False Then
                    If Me.formEnable Then
                        _com.SelectType = tabParam.SelectedIndex

                        ' The tab caption, not its index, decides the final type code. An unknown
                        ' caption shows the code and leaves without touching the part.
                        Select Case tabParam.SelectedTab.Text
                            Case "Box" '立方体
                                _com.SelectType = 1
                            Case "Cylinder" '円柱
                                _com.SelectType = 3
                            Case "Plate" '板　
                                _com.SelectType = 0
                            Case "Sphere" '球
                                _com.SelectType = 2
                            Case "Torus" '輪っか
                                _com.SelectType = 4
                            Case "Teapot" 'ティーポット
                                _com.SelectType = 5
                            Case "File"
                                _com.SelectType = 6
                            Case Else
                                MsgBox("エラー タイプ=" & _com.SelectType)
                                Exit Sub

                        End Select
                        ' After the rebuild, the main form's file-name box is refreshed. Its guard
                        ' is cleared around the write so the main form does not react to it as
                        ' user input.
                        Change_Template()
                        EvviLor.frmMain.formEnable = False
                        EvviLor.frmMain.txtFileName.Text = _data.data(s).FileName
                        EvviLor.frmMain.formEnable = True
                        EvviLor.frmMain.setFormEnable_Param(s)

                        setFormEnable(_com.SelectType)

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Type 6 (File) disables the shape option group. The alpha-test value is editable only while
    ''' the picture radio button is checked, whatever the type.
    ''' </summary>
    Sub setFormEnable(ByVal type As Integer)
        '無効化
        If type = 6 Then
            Me.gp3dOption.Enabled = False
        Else
            Me.gp3dOption.Enabled = True
        End If

        If rdFile_Picture.Checked Then

            Me.numReferenceAlpha.Enabled = True
        Else
            Me.numReferenceAlpha.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reverse of Change_Template: reads FileName as a shape name and spreads args1 to args4 into
    ''' that tab's controls. Any other non-empty name is treated as a file path on the File tab.
    ''' </summary>
    Sub setForm(ByVal id As Integer)

        Me.formEnable = False
        With _data.data(id)

            Select Case .FileName
                Case "Box" '立方体
                    Me.tabParam.SelectedIndex = 1

                    numBoxX.Value = .args1
                    numBoxY.Value = .args2
                    numBoxZ.Value = .args3

                Case "Cylinder" '円柱
                    Me.tabParam.SelectedIndex = 3

                    Me.numCylinderTopR.Value = .args1
                    Me.numCylinderDownR.Value = .args2
                    Me.numCylinderLength.Value = .args3
                    Me.numCylinderDivX.Value = .args4
                    ' The vertical split of a cylinder is not stored in the part (args4 holds the
                    ' horizontal split), so it is always shown as 1.
                    Me.numCylinderDivY.Value = 1

                Case "Plate" '板　
                    Me.tabParam.SelectedIndex = 0
                    Me.numPlateLength.Value = .args1
                    Me.numPlateHen.Value = .args2

                Case "Sphere" '球
                    Me.tabParam.SelectedIndex = 2
                    Me.numSphereR.Value = .args1
                    Me.numSphereDivX.Value = .args2
                    Me.numSphereDivY.Value = .args3

                Case "Torus" '輪っか
                    Me.tabParam.SelectedIndex = 4
                    Me.numTorusInR.Value = .args1
                    Me.numTorusOutR.Value = .args2
                    Me.numTorusHen.Value = .args3
                    Me.numTorusRing.Value = .args4

                Case "Teapot" 'ティーポット
                    Me.tabParam.SelectedIndex = 5

                ' A part with an empty name opens on the Plate tab with the Plate defaults from
                ' resetForm.
                Case ""
                    Me.tabParam.SelectedIndex = 0
                Case Else
                    Me.tabParam.SelectedIndex = 6
                    Me.txtFile.Text = .FileName
                    Me.numReferenceAlpha.Value = .args1

                    ' Model types 2 and 3 select the X-file radio button; every other type,
                    ' including pictures, selects the picture one.
                    If .tempModelType = 2 Or .tempModelType = 3 Then
                        Me.rdFile_X.Checked = True
                    Else
                        Me.rdFile_Picture.Checked = True
                    End If

            End Select
            ' The tab index becomes the type code directly, for example "Torus" gives tab 4 and
            ' type 4. This is why tab order and type codes must agree.
            _com.SelectType = Me.tabParam.SelectedIndex
            Me.barBrightness.Value = .brightness
            Me.numBrightness.Value = .brightness
            Me.barSpecular.Value = .specular
            Me.numSpecular.Value = .specular
            Me.barSpecularSharpness.Value = .specularSharpness
            Me.numSpecularSharpness.Value = .specularSharpness
            Me.lblDrawColor.BackColor = .DrawColor

        End With
        Me.formEnable = True
    End Sub
    ''' <summary>
    ''' Copies the current tab's controls into the selected part according to _com.SelectType and
    ''' sets FileName to the shape name. Unused args slots are set to 0. It then reloads the model
    ''' and redraws the main picture. Any call with no selected part does nothing.
    ''' </summary>
    Public Sub Change_Template()

        Dim s As Integer

        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then

            With _data.data(s)

                Select Case _com.SelectType
                    Case 1 '立方体
                        .FileName = "Box"

                        .args1 = Me.numBoxX.Value
                        .args2 = Me.numBoxY.Value
                        .args3 = Me.numBoxZ.Value
                        .args4 = 0

                    ' Cylinder layout: args1 top radius, args2 bottom radius, args3 length, args4
                    ' horizontal split. For example, the defaults give 1, 1, 3, 32.
                    Case 3 '円柱
                        .FileName = "Cylinder"

                        .args1 = Me.numCylinderTopR.Value
                        .args2 = Me.numCylinderDownR.Value
                        .args3 = Me.numCylinderLength.Value
                        .args4 = Me.numCylinderDivX.Value

                    Case 0 '板
                        .FileName = "Plate"

                        .args1 = Me.numPlateLength.Value
                        .args2 = Me.numPlateHen.Value
                        .args3 = 0
                        .args4 = 0

                    Case 2 '球
                        .FileName = "Sphere"

                        .args1 = Me.numSphereR.Value
                        .args2 = Me.numSphereDivX.Value
                        .args3 = Me.numSphereDivY.Value
                        .args4 = 0

                    Case 4 '輪っか
                        .FileName = "Torus"

                        .args1 = Me.numTorusInR.Value
                        .args2 = Me.numTorusOutR.Value
                        .args3 = Me.numTorusHen.Value
                        .args4 = Me.numTorusRing.Value

                    Case 5 'ティーポット
                        .FileName = "Teapot"

                        .args1 = 0
                        .args2 = 0
                        .args3 = 0
                        .args4 = 0

                    ' For files the name is the path typed in txtFile, and args1 holds the
                    ' alpha-test threshold.
                    Case 6 'ファイル
                        .FileName = txtFile.Text
                        .args1 = Me.numReferenceAlpha.Value
                        .args2 = 0
                        .args3 = 0
                        .args4 = 0

                    ' An out-of-range type shows an error and returns before the part is reloaded.
                    Case Else
                        MsgBox("エラー タイプ=" & _com.SelectType)
                        Exit Sub
                End Select

                ' The model is rebuilt only after FileName and all four args are set, since
                ' reloading is what turns the stored values into geometry.
                _com.load_Model(s)
                frmMain.setMainPicture()

            End With

        End If

    End Sub

    ''' <summary>
    ''' OK only closes; the changes have already been applied.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub pageTeapot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pageTeapot.Click

    End Sub

    ''' <summary>
    ''' Scroll is raised by user dragging. The shared setter then keeps the bar and the number box
    ''' in step.
    ''' </summary>
    Private Sub barBrightness_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles barBrightness.Scroll
        If formEnable = True Then
            setBrightness(Me.barBrightness.Value)
        End If
    End Sub

    Private Sub numBrightness_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBrightness.ValueChanged
        If formEnable = True Then
            setBrightness(Me.numBrightness.Value)
        End If
    End Sub

    ''' <summary>
    ''' Stores the brightness on the part and mirrors it into both controls. formEnable is cleared
    ''' meanwhile so the number box's ValueChanged does not call back in. A decimal from the number
    ''' box arrives rounded to Integer.
    ''' </summary>
    Sub setBrightness(ByVal lv As Integer)
        'フォームのみ使用可
        Dim s As Integer
        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then
            _data.data(s).brightness = lv
            formEnable = False
            Me.barBrightness.Value = lv
            Me.numBrightness.Value = lv
            formEnable = True
        End If
    End Sub

    Private Sub barSpecular_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles barSpecular.Scroll
        If formEnable = True Then
            setSpecular(Me.barSpecular.Value)
        End If
    End Sub

    Private Sub numSpecular_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSpecular.ValueChanged
        If formEnable = True Then
            setSpecular(Me.numSpecular.Value)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as setBrightness, for the specular level.
    ''' </summary>
    Sub setSpecular(ByVal lv As Integer)
        'フォームのみ使用可
        Dim s As Integer
        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then
            _data.data(s).specular = lv
            formEnable = False
            Me.barSpecular.Value = lv
            Me.numSpecular.Value = lv
            formEnable = True
        End If
    End Sub


    Private Sub barSpecularSharpness_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles barSpecularSharpness.Scroll
        If formEnable = True Then
            setSpecularSharpness(Me.barSpecularSharpness.Value)
        End If
    End Sub

    Private Sub numSpecularSharpness_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles numSpecularSharpness.ValueChanged
        If formEnable = True Then
            setSpecularSharpness(Me.numSpecularSharpness.Value)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as setBrightness, for specular sharpness.
    ''' </summary>
    Sub setSpecularSharpness(ByVal lv As Integer)
        'フォームのみ使用可
        Dim s As Integer
        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then
            _data.data(s).specularSharpness = lv
            formEnable = False
            Me.barSpecularSharpness.Value = lv
            Me.numSpecularSharpness.Value = lv
            formEnable = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a picture or a 3D model file for the part, depending on the radio button.
    ''' It then loads it and updates both this dialog and the main form's controls.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        If formEnable = False Then
            Exit Sub
        End If

        Dim s As Integer

        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then
            Dim filename As String
            filename = ""

            If rdFile_Picture.Checked Then
                filename = _com.getFilePath_openDialog(_data.sozai_path, "画像ファイル|*.bmp;*.png;*.jpg", "")
            ElseIf rdFile_X.Checked Then
                filename = _com.getFilePath_openDialog(_data.model_path, "3Dモデル|*.x;*.obj|X形式|*.x|obj形式|*.obj", "")
            End If

            If filename <> "" Then

                ' File names containing a comma are rejected before the part is changed at all.
                If filename.IndexOf(",") >= 0 Then
                    MsgBox("ファイル名、テキストに半角カンマを使用することはできません。")
                    Exit Sub
                End If

                'プレートの画像設定
                mCursor_Set(Cursors.WaitCursor)
                ' The chosen path is stored relative to model_path, even for pictures picked from
                ' sozai_path.
                _data.data(s).FileName = _com.getRelativeFilePath(filename, _data.model_path)
                txtFile.Text = _data.data(s).FileName

                '白色に初期化
                If rdFile_Picture.Checked Then
                    _data.data(s).DrawColor = Color.White
                    Me.lblDrawColor.BackColor = Color.White
                End If

                '立体オブジェクト変更
                _com.load_Model(s)
                ' After loading, a plate texture supplies its own alpha threshold to args1 and
                ' sets Filter to 2. Without a texture, args1 becomes 0.
                If _data.data(s).plateTexture IsNot Nothing Then
                    _data.data(s).args1 = _data.data(s).plateTexture.ReferenceAlpha
                    _data.data(s).Filter = 2
                Else
                    _data.data(s).args1 = 0
                End If
                frmMain.setMainPicture()

                '左のメニューも変更
                EvviLor.frmMain.formEnable = False
                EvviLor.frmMain.txtFileName.Text = _data.data(s).FileName
                ' The radio button is re-chosen from the type the loader set. This also re-runs
                ' setFormEnable through its CheckedChanged handler.
                If _data.data(s).tempModelType = 2 Or _data.data(s).tempModelType = 3 Then
                    Me.rdFile_X.Checked = True
                Else
                    Me.rdFile_Picture.Checked = True
                End If
                EvviLor.frmMain.formEnable = True
                frmMain.setFormData(s)
                frmMain.setFormEnable()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the alpha threshold to the loaded texture at once when there is one. It always
    ''' stores the threshold in args1 so a later reload keeps it, then redraws.
    ''' </summary>
    Private Sub numReferenceAlpha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles numReferenceAlpha.ValueChanged
        If formEnable = True Then

            Dim s As Integer
            s = frmMain.listParts.SelectedIndex

            If s >= 0 Then

                If _data.data(s).plateTexture IsNot Nothing Then
                    _data.data(s).plateTexture.ReferenceAlpha = numReferenceAlpha.Value
                End If
                _data.data(s).args1 = numReferenceAlpha.Value

                frmMain.setMainPicture()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a color dialog seeded with the part's color. On OK it writes the color to the part,
    ''' this dialog and the main form's label and checkbox. It also sets chkDrawColor, copies the
    ''' bar's brightness into the part and redraws. Cancel changes nothing.
    ''' </summary>
    Private Sub btnDrawColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDrawColor.Click
        Dim s As Integer
        s = frmMain.listParts.SelectedIndex
        If s >= 0 Then
            'ダイアログの設定
            Dim cd As New ColorDialog()
            cd.Color = _data.data(s).DrawColor
            cd.FullOpen = True

            'ダイアログを表示する
            If cd.ShowDialog() = DialogResult.OK Then
                'OKボタンがクリックされたとき、選択されたカラーを表示する

                Dim col As Color
                col = cd.Color

                _data.data(s).DrawColor = col

                Me.lblDrawColor.BackColor = col

                _data.data(s).chkDrawColor = True

                ' The main form's guard is cleared while its color controls are set, so its own
                ' handlers do not treat this as a user edit.
                frmMain.formEnable = False
                frmMain.lblDrawColor.BackColor = col
                frmMain.chkDrawColor.Checked = True

                frmMain.formEnable = True

                With _data.data(s)
                    .DrawColor = col
                    .brightness = Me.barBrightness.Value
                End With
                frmMain.formEnable = True

                frmMain.setMainPicture()

                '変更あり
                _com.save_f = True

            End If

        End If
    End Sub
    ''' <summary>
    ''' Returns the same RGB color with its alpha replaced by a, for example (255, 10, 20, 30) with
    ''' a = 128 gives (128, 10, 20, 30).
    ''' </summary>
    Private Function mixAlpha(ByVal c As Color, ByVal a As Integer) As Color

        Return Color.FromArgb(a, c.R, c.G, c.B)
    End Function

    Private Sub pagePlate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pagePlate.Click

    End Sub

    Private Sub txtPlate_File_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtFile.TextChanged
    End Sub

    ''' <summary>
    ''' Both radio buttons re-evaluate whether the alpha-test value can be edited.
    ''' </summary>
    Private Sub rdFile_Picture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles rdFile_Picture.CheckedChanged
        setFormEnable(_com.SelectType)
    End Sub

    Private Sub rdFile_X_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdFile_X.CheckedChanged
        setFormEnable(_com.SelectType)

    End Sub

    ''' <summary>
    ''' Replaces the part model's textures with one picture. The old texture array is disposed,
    ''' resized to a single slot, and slot 0 is loaded from the full path chosen. A cancelled dialog
    ''' leaves FileName empty, so nothing changes.
    ''' </summary>
    Private Sub btnSetTexture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTexture.Click

        Dim s As Integer

        s = frmMain.listParts.SelectedIndex

        If s >= 0 Then

            Dim ofd As OpenFileDialog
            ofd = New OpenFileDialog()
            ofd.Filter = "画像ファイル|*.bmp;*.png;*.jpg"
            ofd.InitialDirectory = _data.sozai_path
            mCursor_Set(Cursors.WaitCursor)
            ofd.ShowDialog()

            If ofd.FileName <> "" Then

                ' Same comma rule as btnFile_Click.
                If ofd.FileName.IndexOf(",") >= 0 Then
                    MsgBox("ファイル名、テキストに半角カンマを使用することはできません。")
                    Exit Sub
                End If

                'プレートの画像設定
                mCursor_Set(Cursors.WaitCursor)


                Dim s_path As String = ofd.FileName

                ' Existing textures are released before the array is resized, so the replaced
                ' objects are not left holding resources.
                mTexture_Dispose(_data.data(s).model.texture)
                ReDim _data.data(s).model.texture(0)

                mTexture_Set2(_data.data(s).model.texture(0), s_path)


            End If

        End If

    End Sub

    ''' <summary>
    ''' Disposes all textures of the selected part's model.
    ''' </summary>
    Private Sub btnDeleteTexture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTexture.Click

        Dim s As Integer

        s = frmMain.listParts.SelectedIndex

        If s >= 0 Then
            'テクスチャ解除
            mTexture_Dispose(_data.data(s).model.texture)

        End If
    End Sub

    Private Sub pageSphere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pageSphere.Click

    End Sub

    ''' <summary>
    ''' Copies the current help text to the clipboard. The empty check matters because
    ''' Clipboard.SetText throws on an empty string.
    ''' </summary>
    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        If lblHelp.Text <> "" Then
            Clipboard.SetText(lblHelp.Text)
        End If
    End Sub


End Class
