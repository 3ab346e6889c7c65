<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S03F_Search_DonDatHang
    Inherits sys_InheritsForm.Template_4

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(S03F_Search_DonDatHang))
        Me.g = New sg_Controls.sg_Grid()
        Me.btnF6 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnXemCT = New System.Windows.Forms.Button()
        Me.btnChon = New System.Windows.Forms.Button()
        Me.txtID2 = New sg_Controls.sg_TextBox()
        Me.txtTenHD = New sg_Controls.sg_TextBox()
        Me.panChiTiet = New System.Windows.Forms.Panel()
        Me.btnCloseCT = New System.Windows.Forms.Button()
        Me.gChiTiet = New sg_Controls.sg_Grid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.g, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panChiTiet.SuspendLayout()
        CType(Me.gChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnF1
        '
        Me.btnF1.TabIndex = 9
        '
        'btnF11
        '
        Me.btnF11.TabIndex = 10
        '
        'btnESC
        '
        Me.btnESC.TabIndex = 8
        '
        'g
        '
        Me.g.aaColNotNull = ""
        Me.g.aaCopy = False
        Me.g.aaPaste = False
        Me.g.AllowEditing = False
        Me.g.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.g.ColumnInfo = resources.GetString("g.ColumnInfo")
        Me.g.DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
        Me.g.ExtendLastCol = True
        Me.g.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.g.Location = New System.Drawing.Point(4, 25)
        Me.g.Name = "g"
        Me.g.Rows.DefaultSize = 20
        Me.g.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.g.Size = New System.Drawing.Size(775, 503)
        Me.g.StyleInfo = resources.GetString("g.StyleInfo")
        Me.g.TabIndex = 0
        '
        'btnF6
        '
        Me.btnF6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF6.Image = CType(resources.GetObject("btnF6.Image"), System.Drawing.Image)
        Me.btnF6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF6.Location = New System.Drawing.Point(577, 532)
        Me.btnF6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnF6.Name = "btnF6"
        Me.btnF6.Size = New System.Drawing.Size(58, 25)
        Me.btnF6.TabIndex = 3
        Me.btnF6.Text = "Tìm"
        Me.btnF6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF6, "F6")
        Me.btnF6.UseVisualStyleBackColor = True
        '
        'btnXemCT
        '
        Me.btnXemCT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXemCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnXemCT.Image = CType(resources.GetObject("btnXemCT.Image"), System.Drawing.Image)
        Me.btnXemCT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXemCT.Location = New System.Drawing.Point(497, 532)
        Me.btnXemCT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnXemCT.Name = "btnXemCT"
        Me.btnXemCT.Size = New System.Drawing.Size(65, 25)
        Me.btnXemCT.TabIndex = 16
        Me.btnXemCT.Text = "Xem CT"
        Me.btnXemCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnXemCT, "F2")
        Me.btnXemCT.UseVisualStyleBackColor = True
        '
        'btnChon
        '
        Me.btnChon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChon.Image = CType(resources.GetObject("btnChon.Image"), System.Drawing.Image)
        Me.btnChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChon.Location = New System.Drawing.Point(636, 532)
        Me.btnChon.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnChon.Name = "btnChon"
        Me.btnChon.Size = New System.Drawing.Size(65, 25)
        Me.btnChon.TabIndex = 15
        Me.btnChon.Text = "Chọn"
        Me.btnChon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnChon, "F3")
        Me.btnChon.UseVisualStyleBackColor = True
        '
        'txtID2
        '
        Me.txtID2.aaAcceptNextControl = True
        Me.txtID2.aaBorderLine = False
        Me.txtID2.aaCustomFormat = "##,##0.########"
        Me.txtID2.aaDecimalPoint = False
        Me.txtID2.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtID2.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID2.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtID2.aaFormatThousands = False
        Me.txtID2.aaLabel = "Mã HD"
        Me.txtID2.aaLabelSize = 10
        Me.txtID2.aaLabelWidth = 50
        Me.txtID2.aaMultiline = False
        Me.txtID2.aaOnlyNumber = False
        Me.txtID2.aaReadOnly = False
        Me.txtID2.aaSelectAllFocus = True
        Me.txtID2.aaText = ""
        Me.txtID2.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtID2.aaVisibleText = True
        Me.txtID2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtID2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtID2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID2.Location = New System.Drawing.Point(-4, 532)
        Me.txtID2.Name = "txtID2"
        Me.txtID2.Size = New System.Drawing.Size(217, 24)
        Me.txtID2.TabIndex = 1
        '
        'txtTenHD
        '
        Me.txtTenHD.aaAcceptNextControl = True
        Me.txtTenHD.aaBorderLine = False
        Me.txtTenHD.aaCustomFormat = "##,##0.########"
        Me.txtTenHD.aaDecimalPoint = False
        Me.txtTenHD.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtTenHD.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTenHD.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtTenHD.aaFormatThousands = False
        Me.txtTenHD.aaLabel = "Tên"
        Me.txtTenHD.aaLabelSize = 10
        Me.txtTenHD.aaLabelWidth = 30
        Me.txtTenHD.aaMultiline = False
        Me.txtTenHD.aaOnlyNumber = False
        Me.txtTenHD.aaReadOnly = False
        Me.txtTenHD.aaSelectAllFocus = True
        Me.txtTenHD.aaText = ""
        Me.txtTenHD.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTenHD.aaVisibleText = True
        Me.txtTenHD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTenHD.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtTenHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenHD.Location = New System.Drawing.Point(217, 532)
        Me.txtTenHD.Name = "txtTenHD"
        Me.txtTenHD.Size = New System.Drawing.Size(240, 24)
        Me.txtTenHD.TabIndex = 2
        '
        'panChiTiet
        '
        Me.panChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panChiTiet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panChiTiet.Controls.Add(Me.btnCloseCT)
        Me.panChiTiet.Controls.Add(Me.gChiTiet)
        Me.panChiTiet.Controls.Add(Me.Label1)
        Me.panChiTiet.Location = New System.Drawing.Point(12, 215)
        Me.panChiTiet.Name = "panChiTiet"
        Me.panChiTiet.Size = New System.Drawing.Size(734, 279)
        Me.panChiTiet.TabIndex = 13
        Me.panChiTiet.Tag = "S,L"
        Me.panChiTiet.Visible = False
        '
        'btnCloseCT
        '
        Me.btnCloseCT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseCT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCloseCT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.btnCloseCT.ForeColor = System.Drawing.Color.Red
        Me.btnCloseCT.Image = CType(resources.GetObject("btnCloseCT.Image"), System.Drawing.Image)
        Me.btnCloseCT.Location = New System.Drawing.Point(712, 2)
        Me.btnCloseCT.Name = "btnCloseCT"
        Me.btnCloseCT.Size = New System.Drawing.Size(19, 19)
        Me.btnCloseCT.TabIndex = 11
        Me.btnCloseCT.Tag = "S,L"
        Me.btnCloseCT.UseVisualStyleBackColor = True
        '
        'gChiTiet
        '
        Me.gChiTiet.aaColNotNull = ""
        Me.gChiTiet.aaCopy = False
        Me.gChiTiet.aaPaste = False
        Me.gChiTiet.AllowEditing = False
        Me.gChiTiet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gChiTiet.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gChiTiet.ColumnInfo = resources.GetString("gChiTiet.ColumnInfo")
        Me.gChiTiet.DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
        Me.gChiTiet.ExtendLastCol = True
        Me.gChiTiet.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.gChiTiet.Location = New System.Drawing.Point(9, 23)
        Me.gChiTiet.Name = "gChiTiet"
        Me.gChiTiet.Rows.DefaultSize = 20
        Me.gChiTiet.Size = New System.Drawing.Size(716, 246)
        Me.gChiTiet.StyleInfo = resources.GetString("gChiTiet.StyleInfo")
        Me.gChiTiet.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Tag = "s"
        Me.Label1.Text = "Chi tiết đơn đơn đặt hàng"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(294, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(444, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Tag = "s"
        Me.Label2.Text = "Nhấn đôi chuột lên lưới hoặc nhấn phím F3 để chọn một đơn đặt hàng"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'S03F_Search_DonDatHang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.btnXemCT)
        Me.Controls.Add(Me.btnChon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.panChiTiet)
        Me.Controls.Add(Me.txtID2)
        Me.Controls.Add(Me.txtTenHD)
        Me.Controls.Add(Me.btnF6)
        Me.Controls.Add(Me.g)
        Me.Name = "S03F_Search_DonDatHang"
        Me.Text = "DANH SÁCH DON DAT HANG"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.g, 0)
        Me.Controls.SetChildIndex(Me.btnF6, 0)
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.btnESC, 0)
        Me.Controls.SetChildIndex(Me.txtTenHD, 0)
        Me.Controls.SetChildIndex(Me.txtID2, 0)
        Me.Controls.SetChildIndex(Me.panChiTiet, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.btnChon, 0)
        Me.Controls.SetChildIndex(Me.btnXemCT, 0)
        CType(Me.g, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panChiTiet.ResumeLayout(False)
        Me.panChiTiet.PerformLayout()
        CType(Me.gChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents g As sg_Controls.sg_Grid
    Public WithEvents btnF6 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtID2 As sg_Controls.sg_TextBox
    Friend WithEvents txtTenHD As sg_Controls.sg_TextBox
    Friend WithEvents panChiTiet As System.Windows.Forms.Panel
    Friend WithEvents btnCloseCT As System.Windows.Forms.Button
    Friend WithEvents gChiTiet As sg_Controls.sg_Grid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnXemCT As System.Windows.Forms.Button
    Public WithEvents btnChon As System.Windows.Forms.Button
End Class
