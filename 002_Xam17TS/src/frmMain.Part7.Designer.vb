Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'PictureBox3
        '
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.TabStop = False
        '
        'PanelSTTop
        '
        Me.PanelSTTop.BackgroundImage = CType(resources.GetObject("PanelSTTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelSTTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelSTTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSTTop.Controls.Add(Me.btnJKBack)
        Me.PanelSTTop.Controls.Add(Me.btnJKForward)
        Me.PanelSTTop.Controls.Add(Me.btnClearJoken)
        Me.PanelSTTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSTTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelSTTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSTTop.Name = "PanelSTTop"
        Me.PanelSTTop.Size = New System.Drawing.Size(424, 24)
        Me.PanelSTTop.TabIndex = 0
        '
        'btnJKBack
        '
        Me.btnJKBack.BackColor = System.Drawing.Color.Transparent
        Me.btnJKBack.BackgroundImage = CType(resources.GetObject("btnJKBack.BackgroundImage"), System.Drawing.Image)
        Me.btnJKBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKBack.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKBack.Location = New System.Drawing.Point(300, 0)
        Me.btnJKBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKBack.Name = "btnJKBack"
        Me.btnJKBack.Size = New System.Drawing.Size(20, 20)
        Me.btnJKBack.TabIndex = 0
        Me.btnJKBack.UseVisualStyleBackColor = False
        '
        'btnJKForward
        '
        Me.btnJKForward.BackColor = System.Drawing.Color.Transparent
        Me.btnJKForward.BackgroundImage = CType(resources.GetObject("btnJKForward.BackgroundImage"), System.Drawing.Image)
        Me.btnJKForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKForward.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKForward.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKForward.Location = New System.Drawing.Point(320, 0)
        Me.btnJKForward.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKForward.Name = "btnJKForward"
        Me.btnJKForward.Size = New System.Drawing.Size(20, 20)
        Me.btnJKForward.TabIndex = 1
        Me.btnJKForward.UseVisualStyleBackColor = False
        '
        'btnClearJoken
        '
        Me.btnClearJoken.BackColor = System.Drawing.Color.Transparent
        Me.btnClearJoken.BackgroundImage = CType(resources.GetObject("btnClearJoken.BackgroundImage"), System.Drawing.Image)
        Me.btnClearJoken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearJoken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearJoken.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearJoken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearJoken.Location = New System.Drawing.Point(340, 0)
        Me.btnClearJoken.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearJoken.Name = "btnClearJoken"
        Me.btnClearJoken.Size = New System.Drawing.Size(80, 20)
        Me.btnClearJoken.TabIndex = 2
        Me.btnClearJoken.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500.0R
        Me.Timer1.SynchronizingObject = Me
        '
        'PanelPreviewControl
        '
        Me.PanelPreviewControl.Controls.Add(Me.btnPreviewControl)
        Me.PanelPreviewControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelPreviewControl.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelPreviewControl.Location = New System.Drawing.Point(640, 0)
        Me.PanelPreviewControl.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelPreviewControl.Name = "PanelPreviewControl"
        Me.PanelPreviewControl.Size = New System.Drawing.Size(12, 622)
        Me.PanelPreviewControl.TabIndex = 1
        '
        'btnPreviewControl
        '
        Me.btnPreviewControl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPreviewControl.BackColor = System.Drawing.Color.Transparent
        Me.btnPreviewControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreviewControl.FlatAppearance.BorderSize = 0
        Me.btnPreviewControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewControl.ImageList = Me.imgPreviewControl
        Me.btnPreviewControl.Location = New System.Drawing.Point(0, 157)
        Me.btnPreviewControl.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPreviewControl.Name = "btnPreviewControl"
        Me.btnPreviewControl.Size = New System.Drawing.Size(10, 50)
        Me.btnPreviewControl.TabIndex = 0
        Me.btnPreviewControl.UseVisualStyleBackColor = False
        '
        'imgPreviewControl
        '
        Me.imgPreviewControl.ImageStream = CType(resources.GetObject("imgPreviewControl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgPreviewControl.TransparentColor = System.Drawing.Color.Transparent
        Me.imgPreviewControl.Images.SetKeyName(0, "")
        Me.imgPreviewControl.Images.SetKeyName(1, "")
        Me.imgPreviewControl.Images.SetKeyName(2, "")
        Me.imgPreviewControl.Images.SetKeyName(3, "")
        '
        'imgListenSound
        '
        Me.imgListenSound.ImageStream = CType(resources.GetObject("imgListenSound.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListenSound.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListenSound.Images.SetKeyName(0, "")
        Me.imgListenSound.Images.SetKeyName(1, "")
        '
        'imgShowPDF
        '
        Me.imgShowPDF.ImageStream = CType(resources.GetObject("imgShowPDF.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowPDF.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowPDF.Images.SetKeyName(0, "")
        Me.imgShowPDF.Images.SetKeyName(1, "")
        '
        'imgShowText
        '
        Me.imgShowText.ImageStream = CType(resources.GetObject("imgShowText.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowText.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowText.Images.SetKeyName(0, "")
        Me.imgShowText.Images.SetKeyName(1, "")
        '
        'imgShowWpAppAll
        '
        Me.imgShowWpAppAll.ImageStream = CType(resources.GetObject("imgShowWpAppAll.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpAppAll.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpAppAll.Images.SetKeyName(0, "")
        Me.imgShowWpAppAll.Images.SetKeyName(1, "")
        '
        'imgShowWpApp
        '
        Me.imgShowWpApp.ImageStream = CType(resources.GetObject("imgShowWpApp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpApp.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpApp.Images.SetKeyName(0, "")
        Me.imgShowWpApp.Images.SetKeyName(1, "")
        '
        'imgShowWpAppAns
        '
        Me.imgShowWpAppAns.ImageStream = CType(resources.GetObject("imgShowWpAppAns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowWpAppAns.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowWpAppAns.Images.SetKeyName(0, "")
        Me.imgShowWpAppAns.Images.SetKeyName(1, "")
        '
        'imgLockText
        '
        Me.imgLockText.ImageStream = CType(resources.GetObject("imgLockText.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLockText.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLockText.Images.SetKeyName(0, "")
        Me.imgLockText.Images.SetKeyName(1, "")
        '
        'imgSizeKaniHyouji
        '
        Me.imgSizeKaniHyouji.ImageStream = CType(resources.GetObject("imgSizeKaniHyouji.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSizeKaniHyouji.TransparentColor = System.Drawing.Color.Transparent
        Me.imgSizeKaniHyouji.Images.SetKeyName(0, "")
        Me.imgSizeKaniHyouji.Images.SetKeyName(1, "")
        '
        'imgShowInfo
        '
        Me.imgShowInfo.ImageStream = CType(resources.GetObject("imgShowInfo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowInfo.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowInfo.Images.SetKeyName(0, "")
        Me.imgShowInfo.Images.SetKeyName(1, "")
        '
        'imgShowMondai
        '
        Me.imgShowMondai.ImageStream = CType(resources.GetObject("imgShowMondai.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowMondai.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowMondai.Images.SetKeyName(0, "edit_w02.bmp")
        Me.imgShowMondai.Images.SetKeyName(1, "edit_w.bmp")
        '
        'imgShowKaitou
        '
        Me.imgShowKaitou.ImageStream = CType(resources.GetObject("imgShowKaitou.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgShowKaitou.TransparentColor = System.Drawing.Color.Transparent
        Me.imgShowKaitou.Images.SetKeyName(0, "edit_a02.bmp")
        Me.imgShowKaitou.Images.SetKeyName(1, "edit_a.bmp")
        '
        'chkJKNendo2017
        '
        Me.chkJKNendo2017.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2017.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2017.Location = New System.Drawing.Point(44, 8)
        Me.chkJKNendo2017.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2017.Name = "chkJKNendo2017"
        Me.chkJKNendo2017.Size = New System.Drawing.Size(72, 16)
        Me.chkJKNendo2017.TabIndex = 1
        Me.chkJKNendo2017.Text = "2017年"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 634)
        Me.Controls.Add(Me.PanelMid)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.PanelPreviewControl)
        Me.Controls.Add(Me.PanelToolBar)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "Xam20xx 科目"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelToolBar.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeft.PerformLayout()
        Me.PanelLeftBtm.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHistoryControl.ResumeLayout(False)
        Me.PanelLeftBaseMid.ResumeLayout(False)
        Me.PanelLeftBaseMid.PerformLayout()
        Me.TabCtrKensakuJoken.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.modeOldKatei.ResumeLayout(False)
        Me.GroupBoxSlctKamoku.ResumeLayout(False)
        Me.modeNewKatei.ResumeLayout(False)
        Me.gboxKamoku.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.pnlTiiki.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.pnlDaigaku50.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.gboxListJunjo.ResumeLayout(False)
        Me.gboxKensakuTaisyou.ResumeLayout(False)
        Me.gboxKensakuTaisyou.PerformLayout()
        Me.modeSakuin.ResumeLayout(False)
        Me.pnlSakuin.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRightBtm.ResumeLayout(False)
        Me.PanelRightBtm.PerformLayout()
        Me.TabCtrPreview.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabCtrBunrui.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.ContextMenu_KaniHyouji.ResumeLayout(False)
        Me.PanelRightTop.ResumeLayout(False)
        Me.PanelMid.ResumeLayout(False)
        Me.PanelMidBtm.ResumeLayout(False)
        CType(Me.dgWel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWel.ResumeLayout(False)
        Me.PanelWel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMidTop.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRecord.ResumeLayout(False)
        Me.PanelRecord.PerformLayout()
        Me.PanelResult.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSearchTreeBase.ResumeLayout(False)
        Me.PanelSTBottom.ResumeLayout(False)
        CType(Me.grdSearchTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSTTop.ResumeLayout(False)
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreviewControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
