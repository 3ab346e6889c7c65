<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S03F_BK_PhieuTraHangNCC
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(S03F_BK_PhieuTraHangNCC))
        Me.g = New sg_Controls.sg_Grid
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF6 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtID2 = New sg_Controls.sg_TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.txtTenKH = New sg_Controls.sg_TextBox
        CType(Me.g, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnF1
        '
        Me.btnF1.TabIndex = 7
        '
        'btnF11
        '
        Me.btnF11.TabIndex = 8
        '
        'btnESC
        '
        Me.btnESC.Location = New System.Drawing.Point(714, 534)
        Me.btnESC.TabIndex = 6
        '
        'g
        '
        Me.g.aaColNotNull = ""
        Me.g.AllowEditing = False
        Me.g.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.g.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.g.ColumnInfo = resources.GetString("g.ColumnInfo")
        Me.g.ExtendLastCol = True
        Me.g.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.g.Location = New System.Drawing.Point(4, 25)
        Me.g.Name = "g"
        Me.g.Rows.DefaultSize = 20
        Me.g.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.g.Size = New System.Drawing.Size(775, 499)
        Me.g.StyleInfo = resources.GetString("g.StyleInfo")
        Me.g.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(292, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(444, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Tag = "s"
        Me.Label2.Text = "Nhấn đôi chuột lên lưới hoặc nhấn phím F2 để chỉnh sửa chứng từ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnF3
        '
        Me.btnF3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF3.Image = CType(resources.GetObject("btnF3.Image"), System.Drawing.Image)
        Me.btnF3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF3.Location = New System.Drawing.Point(646, 534)
        Me.btnF3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(62, 25)
        Me.btnF3.TabIndex = 3
        Me.btnF3.Text = "Thêm mới"
        Me.btnF3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF3, "F3")
        Me.btnF3.UseVisualStyleBackColor = True
        '
        'btnF2
        '
        Me.btnF2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF2.Image = CType(resources.GetObject("btnF2.Image"), System.Drawing.Image)
        Me.btnF2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF2.Location = New System.Drawing.Point(588, 534)
        Me.btnF2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(57, 25)
        Me.btnF2.TabIndex = 2
        Me.btnF2.Text = "Sửa"
        Me.btnF2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF2, "F2")
        Me.btnF2.UseVisualStyleBackColor = True
        '
        'btnF6
        '
        Me.btnF6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF6.Image = CType(resources.GetObject("btnF6.Image"), System.Drawing.Image)
        Me.btnF6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF6.Location = New System.Drawing.Point(531, 534)
        Me.btnF6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnF6.Name = "btnF6"
        Me.btnF6.Size = New System.Drawing.Size(57, 25)
        Me.btnF6.TabIndex = 1
        Me.btnF6.Text = "Tìm"
        Me.btnF6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF6, "F6")
        Me.btnF6.UseVisualStyleBackColor = True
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
        Me.txtID2.aaLabel = "Mã phiếu"
        Me.txtID2.aaLabelSize = 10
        Me.txtID2.aaLabelWidth = 60
        Me.txtID2.aaMultiline = False
        Me.txtID2.aaOnlyNumber = False
        Me.txtID2.aaReadOnly = False
        Me.txtID2.aaSelectAllFocus = True
        Me.txtID2.aaText = ""
        Me.txtID2.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtID2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtID2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID2.Location = New System.Drawing.Point(3, 5)
        Me.txtID2.Name = "txtID2"
        Me.txtID2.Size = New System.Drawing.Size(171, 24)
        Me.txtID2.TabIndex = 10
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 527)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtID2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtTenKH)
        Me.SplitContainer1.Size = New System.Drawing.Size(397, 35)
        Me.SplitContainer1.SplitterDistance = 178
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 11
        Me.SplitContainer1.TabStop = False
        '
        'txtTenKH
        '
        Me.txtTenKH.aaAcceptNextControl = True
        Me.txtTenKH.aaBorderLine = False
        Me.txtTenKH.aaCustomFormat = "##,##0.########"
        Me.txtTenKH.aaDecimalPoint = False
        Me.txtTenKH.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtTenKH.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTenKH.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtTenKH.aaFormatThousands = False
        Me.txtTenKH.aaLabel = "Người bán"
        Me.txtTenKH.aaLabelSize = 10
        Me.txtTenKH.aaLabelWidth = 75
        Me.txtTenKH.aaMultiline = False
        Me.txtTenKH.aaOnlyNumber = False
        Me.txtTenKH.aaReadOnly = False
        Me.txtTenKH.aaSelectAllFocus = True
        Me.txtTenKH.aaText = ""
        Me.txtTenKH.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtTenKH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTenKH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtTenKH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenKH.Location = New System.Drawing.Point(4, 5)
        Me.txtTenKH.Name = "txtTenKH"
        Me.txtTenKH.Size = New System.Drawing.Size(210, 24)
        Me.txtTenKH.TabIndex = 12
        '
        'S03F_BK_PhieuTraHangNCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.g)
        Me.Name = "S03F_BK_PhieuTraHangNCC"
        Me.Text = "BANG KE PHIEU TRA HANG NCC"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.g, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.btnF6, 0)
        Me.Controls.SetChildIndex(Me.btnF2, 0)
        Me.Controls.SetChildIndex(Me.btnF3, 0)
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.btnESC, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        CType(Me.g, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents g As sg_Controls.sg_Grid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnF3 As System.Windows.Forms.Button
    Public WithEvents btnF2 As System.Windows.Forms.Button
    Public WithEvents btnF6 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtID2 As sg_Controls.sg_TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtTenKH As sg_Controls.sg_TextBox

End Class
