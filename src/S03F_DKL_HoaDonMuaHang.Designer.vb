<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S03F_DKL_HoaDonMuaHang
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(S03F_DKL_HoaDonMuaHang))
        Me.btnNhan = New System.Windows.Forms.Button
        Me.btnBoQua = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboMaKH = New sg_Controls.sg_ComboTwoCol
        Me.dtpDenNgay = New sg_Controls.sg_DateTimePicker
        Me.dtpTuNgay = New sg_Controls.sg_DateTimePicker
        Me.cboMaNVLap = New sg_Controls.sg_ComboTwoCol
        Me.txtID2 = New sg_Controls.sg_TextBox
        Me.txtSoSeri = New sg_Controls.sg_TextBox
        Me.txtSoHoaDon = New sg_Controls.sg_TextBox
        Me.txtMaHang = New sg_Controls.sg_TextBox
        Me.txtMaKho = New sg_Controls.sg_TextBox
        Me.SuspendLayout()
        '
        'btnF1
        '
        Me.btnF1.Location = New System.Drawing.Point(397, -1)
        Me.btnF1.TabIndex = 12
        '
        'btnF11
        '
        Me.btnF11.Location = New System.Drawing.Point(375, -1)
        Me.btnF11.TabIndex = 13
        '
        'btnESC
        '
        Me.btnESC.Location = New System.Drawing.Point(343, 234)
        Me.btnESC.Size = New System.Drawing.Size(65, 25)
        Me.btnESC.TabIndex = 11
        Me.btnESC.Visible = False
        '
        'btnNhan
        '
        Me.btnNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNhan.Image = CType(resources.GetObject("btnNhan.Image"), System.Drawing.Image)
        Me.btnNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNhan.Location = New System.Drawing.Point(13, 234)
        Me.btnNhan.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNhan.Name = "btnNhan"
        Me.btnNhan.Size = New System.Drawing.Size(64, 25)
        Me.btnNhan.TabIndex = 9
        Me.btnNhan.Tag = "s,l"
        Me.btnNhan.Text = "Nhận"
        Me.btnNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnNhan, "Ctrl+N")
        Me.btnNhan.UseVisualStyleBackColor = True
        '
        'btnBoQua
        '
        Me.btnBoQua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBoQua.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBoQua.Image = CType(resources.GetObject("btnBoQua.Image"), System.Drawing.Image)
        Me.btnBoQua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBoQua.Location = New System.Drawing.Point(78, 234)
        Me.btnBoQua.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBoQua.Name = "btnBoQua"
        Me.btnBoQua.Size = New System.Drawing.Size(64, 25)
        Me.btnBoQua.TabIndex = 10
        Me.btnBoQua.Tag = "s,l"
        Me.btnBoQua.Text = "Bỏ qua"
        Me.btnBoQua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnBoQua, "Esc")
        Me.btnBoQua.UseVisualStyleBackColor = True
        '
        'cboMaKH
        '
        Me.cboMaKH.aaAcceptNextControl = True
        Me.cboMaKH.aaBorderLine = False
        Me.cboMaKH.aaCodeWidth = 100
        Me.cboMaKH.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboMaKH.aaLabel = "Người bán"
        Me.cboMaKH.aaLabelWidth = 100
        Me.cboMaKH.aaMaxDropDownItems = 5
        Me.cboMaKH.aaSelectIndex = -1
        Me.cboMaKH.aaValueCode = ""
        Me.cboMaKH.aaValueName = ""
        Me.cboMaKH.aaVisibleAddNew = False
        Me.cboMaKH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboMaKH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaKH.Location = New System.Drawing.Point(15, 58)
        Me.cboMaKH.Name = "cboMaKH"
        Me.cboMaKH.Size = New System.Drawing.Size(387, 24)
        Me.cboMaKH.TabIndex = 2
        '
        'dtpDenNgay
        '
        Me.dtpDenNgay.aaAcceptNextControl = True
        Me.dtpDenNgay.aaBorderLine = False
        Me.dtpDenNgay.aaForeColorLabel = System.Drawing.Color.Black
        Me.dtpDenNgay.aaLabel = "Đến ngày"
        Me.dtpDenNgay.aaLabelWidth = 100
        Me.dtpDenNgay.aaValue = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDenNgay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dtpDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDenNgay.Location = New System.Drawing.Point(15, 35)
        Me.dtpDenNgay.Name = "dtpDenNgay"
        Me.dtpDenNgay.Size = New System.Drawing.Size(217, 24)
        Me.dtpDenNgay.TabIndex = 1
        '
        'dtpTuNgay
        '
        Me.dtpTuNgay.aaAcceptNextControl = True
        Me.dtpTuNgay.aaBorderLine = False
        Me.dtpTuNgay.aaForeColorLabel = System.Drawing.Color.Black
        Me.dtpTuNgay.aaLabel = "Từ ngày"
        Me.dtpTuNgay.aaLabelWidth = 100
        Me.dtpTuNgay.aaValue = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTuNgay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dtpTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpTuNgay.Location = New System.Drawing.Point(15, 12)
        Me.dtpTuNgay.Name = "dtpTuNgay"
        Me.dtpTuNgay.Size = New System.Drawing.Size(217, 24)
        Me.dtpTuNgay.TabIndex = 0
        '
        'cboMaNVLap
        '
        Me.cboMaNVLap.aaAcceptNextControl = True
        Me.cboMaNVLap.aaBorderLine = False
        Me.cboMaNVLap.aaCodeWidth = 100
        Me.cboMaNVLap.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboMaNVLap.aaLabel = "NV lập phiếu"
        Me.cboMaNVLap.aaLabelWidth = 100
        Me.cboMaNVLap.aaMaxDropDownItems = 5
        Me.cboMaNVLap.aaSelectIndex = -1
        Me.cboMaNVLap.aaValueCode = ""
        Me.cboMaNVLap.aaValueName = ""
        Me.cboMaNVLap.aaVisibleAddNew = False
        Me.cboMaNVLap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboMaNVLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaNVLap.Location = New System.Drawing.Point(15, 81)
        Me.cboMaNVLap.Name = "cboMaNVLap"
        Me.cboMaNVLap.Size = New System.Drawing.Size(387, 24)
        Me.cboMaNVLap.TabIndex = 3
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
        Me.txtID2.aaLabelWidth = 100
        Me.txtID2.aaMultiline = False
        Me.txtID2.aaOnlyNumber = False
        Me.txtID2.aaReadOnly = False
        Me.txtID2.aaSelectAllFocus = True
        Me.txtID2.aaText = ""
        Me.txtID2.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtID2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtID2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID2.Location = New System.Drawing.Point(15, 104)
        Me.txtID2.Name = "txtID2"
        Me.txtID2.Size = New System.Drawing.Size(387, 24)
        Me.txtID2.TabIndex = 4
        '
        'txtSoSeri
        '
        Me.txtSoSeri.aaAcceptNextControl = True
        Me.txtSoSeri.aaBorderLine = False
        Me.txtSoSeri.aaCustomFormat = "##,##0.########"
        Me.txtSoSeri.aaDecimalPoint = False
        Me.txtSoSeri.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtSoSeri.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSoSeri.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtSoSeri.aaFormatThousands = False
        Me.txtSoSeri.aaLabel = "Số seri"
        Me.txtSoSeri.aaLabelSize = 10
        Me.txtSoSeri.aaLabelWidth = 100
        Me.txtSoSeri.aaMultiline = False
        Me.txtSoSeri.aaOnlyNumber = False
        Me.txtSoSeri.aaReadOnly = False
        Me.txtSoSeri.aaSelectAllFocus = True
        Me.txtSoSeri.aaText = ""
        Me.txtSoSeri.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSoSeri.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtSoSeri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoSeri.Location = New System.Drawing.Point(15, 127)
        Me.txtSoSeri.Name = "txtSoSeri"
        Me.txtSoSeri.Size = New System.Drawing.Size(387, 24)
        Me.txtSoSeri.TabIndex = 5
        '
        'txtSoHoaDon
        '
        Me.txtSoHoaDon.aaAcceptNextControl = True
        Me.txtSoHoaDon.aaBorderLine = False
        Me.txtSoHoaDon.aaCustomFormat = "##,##0.########"
        Me.txtSoHoaDon.aaDecimalPoint = False
        Me.txtSoHoaDon.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtSoHoaDon.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSoHoaDon.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtSoHoaDon.aaFormatThousands = False
        Me.txtSoHoaDon.aaLabel = "Số hóa đơn"
        Me.txtSoHoaDon.aaLabelSize = 10
        Me.txtSoHoaDon.aaLabelWidth = 100
        Me.txtSoHoaDon.aaMultiline = False
        Me.txtSoHoaDon.aaOnlyNumber = False
        Me.txtSoHoaDon.aaReadOnly = False
        Me.txtSoHoaDon.aaSelectAllFocus = True
        Me.txtSoHoaDon.aaText = ""
        Me.txtSoHoaDon.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSoHoaDon.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtSoHoaDon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoHoaDon.Location = New System.Drawing.Point(15, 150)
        Me.txtSoHoaDon.Name = "txtSoHoaDon"
        Me.txtSoHoaDon.Size = New System.Drawing.Size(387, 24)
        Me.txtSoHoaDon.TabIndex = 6
        '
        'txtMaHang
        '
        Me.txtMaHang.aaAcceptNextControl = True
        Me.txtMaHang.aaBorderLine = False
        Me.txtMaHang.aaCustomFormat = "##,##0.########"
        Me.txtMaHang.aaDecimalPoint = False
        Me.txtMaHang.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtMaHang.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaHang.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtMaHang.aaFormatThousands = False
        Me.txtMaHang.aaLabel = "Mã hàng"
        Me.txtMaHang.aaLabelSize = 10
        Me.txtMaHang.aaLabelWidth = 100
        Me.txtMaHang.aaMultiline = False
        Me.txtMaHang.aaOnlyNumber = False
        Me.txtMaHang.aaReadOnly = False
        Me.txtMaHang.aaSelectAllFocus = True
        Me.txtMaHang.aaText = ""
        Me.txtMaHang.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMaHang.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtMaHang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaHang.Location = New System.Drawing.Point(15, 173)
        Me.txtMaHang.Name = "txtMaHang"
        Me.txtMaHang.Size = New System.Drawing.Size(387, 24)
        Me.txtMaHang.TabIndex = 7
        '
        'txtMaKho
        '
        Me.txtMaKho.aaAcceptNextControl = True
        Me.txtMaKho.aaBorderLine = False
        Me.txtMaKho.aaCustomFormat = "##,##0.########"
        Me.txtMaKho.aaDecimalPoint = False
        Me.txtMaKho.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtMaKho.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaKho.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtMaKho.aaFormatThousands = False
        Me.txtMaKho.aaLabel = "Mã kho"
        Me.txtMaKho.aaLabelSize = 10
        Me.txtMaKho.aaLabelWidth = 100
        Me.txtMaKho.aaMultiline = False
        Me.txtMaKho.aaOnlyNumber = False
        Me.txtMaKho.aaReadOnly = False
        Me.txtMaKho.aaSelectAllFocus = True
        Me.txtMaKho.aaText = ""
        Me.txtMaKho.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMaKho.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtMaKho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaKho.Location = New System.Drawing.Point(15, 196)
        Me.txtMaKho.Name = "txtMaKho"
        Me.txtMaKho.Size = New System.Drawing.Size(387, 24)
        Me.txtMaKho.TabIndex = 8
        '
        'S03F_DKL_HoaDonMuaHang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 267)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtMaKho)
        Me.Controls.Add(Me.txtMaHang)
        Me.Controls.Add(Me.txtSoHoaDon)
        Me.Controls.Add(Me.txtSoSeri)
        Me.Controls.Add(Me.txtID2)
        Me.Controls.Add(Me.cboMaNVLap)
        Me.Controls.Add(Me.cboMaKH)
        Me.Controls.Add(Me.dtpDenNgay)
        Me.Controls.Add(Me.dtpTuNgay)
        Me.Controls.Add(Me.btnBoQua)
        Me.Controls.Add(Me.btnNhan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "S03F_DKL_HoaDonMuaHang"
        Me.Text = "DIEU KIEN LOC HOA DON MUA HANG"
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.btnESC, 0)
        Me.Controls.SetChildIndex(Me.btnNhan, 0)
        Me.Controls.SetChildIndex(Me.btnBoQua, 0)
        Me.Controls.SetChildIndex(Me.dtpTuNgay, 0)
        Me.Controls.SetChildIndex(Me.dtpDenNgay, 0)
        Me.Controls.SetChildIndex(Me.cboMaKH, 0)
        Me.Controls.SetChildIndex(Me.cboMaNVLap, 0)
        Me.Controls.SetChildIndex(Me.txtID2, 0)
        Me.Controls.SetChildIndex(Me.txtSoSeri, 0)
        Me.Controls.SetChildIndex(Me.txtSoHoaDon, 0)
        Me.Controls.SetChildIndex(Me.txtMaHang, 0)
        Me.Controls.SetChildIndex(Me.txtMaKho, 0)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnNhan As System.Windows.Forms.Button
    Public WithEvents btnBoQua As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboMaKH As sg_Controls.sg_ComboTwoCol
    Friend WithEvents dtpDenNgay As sg_Controls.sg_DateTimePicker
    Friend WithEvents dtpTuNgay As sg_Controls.sg_DateTimePicker
    Friend WithEvents cboMaNVLap As sg_Controls.sg_ComboTwoCol
    Friend WithEvents txtID2 As sg_Controls.sg_TextBox
    Friend WithEvents txtSoSeri As sg_Controls.sg_TextBox
    Friend WithEvents txtSoHoaDon As sg_Controls.sg_TextBox
    Friend WithEvents txtMaHang As sg_Controls.sg_TextBox
    Friend WithEvents txtMaKho As sg_Controls.sg_TextBox
End Class
