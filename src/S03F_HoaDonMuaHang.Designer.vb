<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S03F_HoaDonMuaHang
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(S03F_HoaDonMuaHang))
        Me.g = New sg_Controls.sg_Grid
        Me.txtSoHoaDon = New sg_Controls.sg_TextBox
        Me.txtID2 = New sg_Controls.sg_TextBox
        Me.dtpNgayHoaDon = New sg_Controls.sg_DateTimePicker
        Me.txtGhiChu = New sg_Controls.sg_TextBox
        Me.txtSoSeri = New sg_Controls.sg_TextBox
        Me.cboTrangThaiCT = New sg_Controls.sg_ComboTwoCol
        Me.cboLoaiCT = New sg_Controls.sg_ComboTwoCol
        Me.txtDienThoai = New sg_Controls.sg_TextBox
        Me.txtDiaChi = New sg_Controls.sg_TextBox
        Me.cboMaKH = New sg_Controls.sg_ComboTwoCol
        Me.dtpNgayHT = New sg_Controls.sg_DateTimePicker
        Me.cboMaNVLap = New sg_Controls.sg_ComboTwoCol
        Me.dtpNgayLap = New sg_Controls.sg_DateTimePicker
        Me.txtID1 = New sg_Controls.sg_TextBox
        Me.txtTongTien = New sg_Controls.sg_TextBox
        Me.txtTienHang = New sg_Controls.sg_TextBox
        Me.txtChiPhi = New sg_Controls.sg_TextBox
        Me.txtTienThue = New sg_Controls.sg_TextBox
        Me.cboThueSuat = New sg_Controls.sg_ComboTwoCol
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF5 = New System.Windows.Forms.Button
        Me.btnF9 = New System.Windows.Forms.Button
        Me.btnTimHD = New System.Windows.Forms.Button
        Me.txtDonDatHang2 = New sg_Controls.sg_TextBox
        Me.txtDonDatHang = New sg_Controls.sg_TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lnkRefesh = New System.Windows.Forms.LinkLabel
        Me.LnkKhoaSo = New System.Windows.Forms.LinkLabel
        Me.chkKhoaSo = New sg_Controls.sg_CheckBox
        CType(Me.g, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnF1
        '
        Me.btnF1.TabIndex = 25
        '
        'btnF11
        '
        Me.btnF11.TabIndex = 26
        '
        'btnESC
        '
        Me.btnESC.Location = New System.Drawing.Point(714, 533)
        Me.btnESC.TabIndex = 12
        '
        'g
        '
        Me.g.aaColNotNull = "MaHang"
        Me.g.aaCopy = False
        Me.g.aaPaste = False
        Me.g.AllowAddNew = True
        Me.g.AllowDelete = True
        Me.g.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.g.ColumnInfo = resources.GetString("g.ColumnInfo")
        Me.g.DragMode = C1.Win.C1FlexGrid.DragModeEnum.AutomaticCopy
        Me.g.ExtendLastCol = True
        Me.g.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.g.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.g.Location = New System.Drawing.Point(3, 155)
        Me.g.Name = "g"
        Me.g.Rows.DefaultSize = 20
        Me.g.Size = New System.Drawing.Size(779, 319)
        Me.g.StyleInfo = resources.GetString("g.StyleInfo")
        Me.g.TabIndex = 1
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
        Me.txtSoHoaDon.aaLabel = "Số hoá đơn"
        Me.txtSoHoaDon.aaLabelSize = 10
        Me.txtSoHoaDon.aaLabelWidth = 100
        Me.txtSoHoaDon.aaMultiline = False
        Me.txtSoHoaDon.aaOnlyNumber = False
        Me.txtSoHoaDon.aaReadOnly = False
        Me.txtSoHoaDon.aaSelectAllFocus = True
        Me.txtSoHoaDon.aaText = ""
        Me.txtSoHoaDon.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSoHoaDon.aaVisibleText = True
        Me.txtSoHoaDon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSoHoaDon.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtSoHoaDon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoHoaDon.Location = New System.Drawing.Point(5, 6)
        Me.txtSoHoaDon.Name = "txtSoHoaDon"
        Me.txtSoHoaDon.Size = New System.Drawing.Size(358, 24)
        Me.txtSoHoaDon.TabIndex = 0
        '
        'txtID2
        '
        Me.txtID2.aaAcceptNextControl = True
        Me.txtID2.aaBorderLine = False
        Me.txtID2.aaCustomFormat = "##,##0.########"
        Me.txtID2.aaDecimalPoint = False
        Me.txtID2.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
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
        Me.txtID2.aaVisibleText = True
        Me.txtID2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtID2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID2.Location = New System.Drawing.Point(6, 6)
        Me.txtID2.Name = "txtID2"
        Me.txtID2.Size = New System.Drawing.Size(372, 24)
        Me.txtID2.TabIndex = 0
        '
        'dtpNgayHoaDon
        '
        Me.dtpNgayHoaDon.aaAcceptNextControl = True
        Me.dtpNgayHoaDon.aaBorderLine = False
        Me.dtpNgayHoaDon.aaForeColorLabel = System.Drawing.Color.Black
        Me.dtpNgayHoaDon.aaLabel = "Ngày hoá đơn"
        Me.dtpNgayHoaDon.aaLabelWidth = 100
        Me.dtpNgayHoaDon.aaSeSelectionRange = New System.Windows.Forms.SelectionRange(New Date(2012, 6, 20, 0, 0, 0, 0), New Date(2012, 6, 20, 0, 0, 0, 0))
        Me.dtpNgayHoaDon.aaValue = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpNgayHoaDon.aaVisibleText = True
        Me.dtpNgayHoaDon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpNgayHoaDon.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dtpNgayHoaDon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNgayHoaDon.Location = New System.Drawing.Point(5, 52)
        Me.dtpNgayHoaDon.Name = "dtpNgayHoaDon"
        Me.dtpNgayHoaDon.Size = New System.Drawing.Size(358, 24)
        Me.dtpNgayHoaDon.TabIndex = 2
        '
        'txtGhiChu
        '
        Me.txtGhiChu.aaAcceptNextControl = True
        Me.txtGhiChu.aaBorderLine = False
        Me.txtGhiChu.aaCustomFormat = "##,##0.########"
        Me.txtGhiChu.aaDecimalPoint = False
        Me.txtGhiChu.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtGhiChu.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGhiChu.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtGhiChu.aaFormatThousands = False
        Me.txtGhiChu.aaLabel = "Diễn giải"
        Me.txtGhiChu.aaLabelSize = 10
        Me.txtGhiChu.aaLabelWidth = 100
        Me.txtGhiChu.aaMultiline = False
        Me.txtGhiChu.aaOnlyNumber = False
        Me.txtGhiChu.aaReadOnly = False
        Me.txtGhiChu.aaSelectAllFocus = True
        Me.txtGhiChu.aaText = ""
        Me.txtGhiChu.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtGhiChu.aaVisibleText = True
        Me.txtGhiChu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGhiChu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGhiChu.Location = New System.Drawing.Point(5, 98)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(358, 24)
        Me.txtGhiChu.TabIndex = 4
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
        Me.txtSoSeri.aaVisibleText = True
        Me.txtSoSeri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSoSeri.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtSoSeri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoSeri.Location = New System.Drawing.Point(5, 29)
        Me.txtSoSeri.Name = "txtSoSeri"
        Me.txtSoSeri.Size = New System.Drawing.Size(358, 24)
        Me.txtSoSeri.TabIndex = 1
        '
        'cboTrangThaiCT
        '
        Me.cboTrangThaiCT.aaAcceptNextControl = True
        Me.cboTrangThaiCT.aaBorderLine = False
        Me.cboTrangThaiCT.aaCodeWidth = 100
        Me.cboTrangThaiCT.aaField3 = ""
        Me.cboTrangThaiCT.aaField4 = ""
        Me.cboTrangThaiCT.aaField5 = ""
        Me.cboTrangThaiCT.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboTrangThaiCT.aaLabel = "Trạng thái"
        Me.cboTrangThaiCT.aaLabelWidth = 100
        Me.cboTrangThaiCT.aaListColWidth = "100,100,100,100"
        Me.cboTrangThaiCT.aaMaxDropDownItems = 6
        Me.cboTrangThaiCT.aaSelectIndex = -1
        Me.cboTrangThaiCT.aaValueCode = ""
        Me.cboTrangThaiCT.aaValueName = ""
        Me.cboTrangThaiCT.aaVisibleAddNew = False
        Me.cboTrangThaiCT.aaVisibleText = True
        Me.cboTrangThaiCT.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboTrangThaiCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrangThaiCT.Location = New System.Drawing.Point(165, 293)
        Me.cboTrangThaiCT.Name = "cboTrangThaiCT"
        Me.cboTrangThaiCT.Size = New System.Drawing.Size(137, 24)
        Me.cboTrangThaiCT.TabIndex = 28
        Me.cboTrangThaiCT.TabStop = False
        Me.cboTrangThaiCT.Tag = "N"
        Me.cboTrangThaiCT.Visible = False
        '
        'cboLoaiCT
        '
        Me.cboLoaiCT.aaAcceptNextControl = True
        Me.cboLoaiCT.aaBorderLine = False
        Me.cboLoaiCT.aaCodeWidth = 100
        Me.cboLoaiCT.aaField3 = ""
        Me.cboLoaiCT.aaField4 = ""
        Me.cboLoaiCT.aaField5 = ""
        Me.cboLoaiCT.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboLoaiCT.aaLabel = "Loại chứng từ"
        Me.cboLoaiCT.aaLabelWidth = 100
        Me.cboLoaiCT.aaListColWidth = "100,100,100,100"
        Me.cboLoaiCT.aaMaxDropDownItems = 6
        Me.cboLoaiCT.aaSelectIndex = -1
        Me.cboLoaiCT.aaValueCode = ""
        Me.cboLoaiCT.aaValueName = ""
        Me.cboLoaiCT.aaVisibleAddNew = False
        Me.cboLoaiCT.aaVisibleText = True
        Me.cboLoaiCT.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboLoaiCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLoaiCT.Location = New System.Drawing.Point(22, 293)
        Me.cboLoaiCT.Name = "cboLoaiCT"
        Me.cboLoaiCT.Size = New System.Drawing.Size(137, 24)
        Me.cboLoaiCT.TabIndex = 29
        Me.cboLoaiCT.TabStop = False
        Me.cboLoaiCT.Tag = "N"
        Me.cboLoaiCT.Visible = False
        '
        'txtDienThoai
        '
        Me.txtDienThoai.aaAcceptNextControl = True
        Me.txtDienThoai.aaBorderLine = False
        Me.txtDienThoai.aaCustomFormat = "##,##0.########"
        Me.txtDienThoai.aaDecimalPoint = False
        Me.txtDienThoai.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtDienThoai.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDienThoai.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtDienThoai.aaFormatThousands = False
        Me.txtDienThoai.aaLabel = "Điện thoại"
        Me.txtDienThoai.aaLabelSize = 10
        Me.txtDienThoai.aaLabelWidth = 100
        Me.txtDienThoai.aaMultiline = False
        Me.txtDienThoai.aaOnlyNumber = False
        Me.txtDienThoai.aaReadOnly = False
        Me.txtDienThoai.aaSelectAllFocus = True
        Me.txtDienThoai.aaText = ""
        Me.txtDienThoai.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDienThoai.aaVisibleText = True
        Me.txtDienThoai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDienThoai.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtDienThoai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDienThoai.Location = New System.Drawing.Point(6, 98)
        Me.txtDienThoai.Name = "txtDienThoai"
        Me.txtDienThoai.Size = New System.Drawing.Size(372, 24)
        Me.txtDienThoai.TabIndex = 5
        '
        'txtDiaChi
        '
        Me.txtDiaChi.aaAcceptNextControl = True
        Me.txtDiaChi.aaBorderLine = False
        Me.txtDiaChi.aaCustomFormat = "##,##0.########"
        Me.txtDiaChi.aaDecimalPoint = False
        Me.txtDiaChi.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtDiaChi.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiaChi.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtDiaChi.aaFormatThousands = False
        Me.txtDiaChi.aaLabel = "Địa chỉ"
        Me.txtDiaChi.aaLabelSize = 10
        Me.txtDiaChi.aaLabelWidth = 100
        Me.txtDiaChi.aaMultiline = False
        Me.txtDiaChi.aaOnlyNumber = False
        Me.txtDiaChi.aaReadOnly = False
        Me.txtDiaChi.aaSelectAllFocus = True
        Me.txtDiaChi.aaText = ""
        Me.txtDiaChi.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDiaChi.aaVisibleText = True
        Me.txtDiaChi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiaChi.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtDiaChi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaChi.Location = New System.Drawing.Point(6, 75)
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(372, 24)
        Me.txtDiaChi.TabIndex = 4
        '
        'cboMaKH
        '
        Me.cboMaKH.aaAcceptNextControl = True
        Me.cboMaKH.aaBorderLine = False
        Me.cboMaKH.aaCodeWidth = 100
        Me.cboMaKH.aaField3 = ""
        Me.cboMaKH.aaField4 = ""
        Me.cboMaKH.aaField5 = ""
        Me.cboMaKH.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboMaKH.aaLabel = "Người bán"
        Me.cboMaKH.aaLabelWidth = 100
        Me.cboMaKH.aaListColWidth = "100,100,100,100"
        Me.cboMaKH.aaMaxDropDownItems = 6
        Me.cboMaKH.aaSelectIndex = -1
        Me.cboMaKH.aaValueCode = ""
        Me.cboMaKH.aaValueName = ""
        Me.cboMaKH.aaVisibleAddNew = False
        Me.cboMaKH.aaVisibleText = True
        Me.cboMaKH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMaKH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboMaKH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaKH.Location = New System.Drawing.Point(6, 52)
        Me.cboMaKH.Name = "cboMaKH"
        Me.cboMaKH.Size = New System.Drawing.Size(372, 24)
        Me.cboMaKH.TabIndex = 3
        '
        'dtpNgayHT
        '
        Me.dtpNgayHT.aaAcceptNextControl = True
        Me.dtpNgayHT.aaBorderLine = False
        Me.dtpNgayHT.aaForeColorLabel = System.Drawing.Color.Black
        Me.dtpNgayHT.aaLabel = "Ngày HT"
        Me.dtpNgayHT.aaLabelWidth = 70
        Me.dtpNgayHT.aaSeSelectionRange = New System.Windows.Forms.SelectionRange(New Date(2012, 6, 20, 0, 0, 0, 0), New Date(2012, 6, 20, 0, 0, 0, 0))
        Me.dtpNgayHT.aaValue = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpNgayHT.aaVisibleText = True
        Me.dtpNgayHT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpNgayHT.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dtpNgayHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNgayHT.Location = New System.Drawing.Point(210, 29)
        Me.dtpNgayHT.Name = "dtpNgayHT"
        Me.dtpNgayHT.Size = New System.Drawing.Size(168, 24)
        Me.dtpNgayHT.TabIndex = 2
        '
        'cboMaNVLap
        '
        Me.cboMaNVLap.aaAcceptNextControl = True
        Me.cboMaNVLap.aaBorderLine = False
        Me.cboMaNVLap.aaCodeWidth = 100
        Me.cboMaNVLap.aaField3 = ""
        Me.cboMaNVLap.aaField4 = ""
        Me.cboMaNVLap.aaField5 = ""
        Me.cboMaNVLap.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboMaNVLap.aaLabel = "NV lập phiếu"
        Me.cboMaNVLap.aaLabelWidth = 100
        Me.cboMaNVLap.aaListColWidth = "100,100,100,100"
        Me.cboMaNVLap.aaMaxDropDownItems = 6
        Me.cboMaNVLap.aaSelectIndex = -1
        Me.cboMaNVLap.aaValueCode = ""
        Me.cboMaNVLap.aaValueName = ""
        Me.cboMaNVLap.aaVisibleAddNew = False
        Me.cboMaNVLap.aaVisibleText = True
        Me.cboMaNVLap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMaNVLap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboMaNVLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaNVLap.Location = New System.Drawing.Point(6, 121)
        Me.cboMaNVLap.Name = "cboMaNVLap"
        Me.cboMaNVLap.Size = New System.Drawing.Size(372, 24)
        Me.cboMaNVLap.TabIndex = 6
        '
        'dtpNgayLap
        '
        Me.dtpNgayLap.aaAcceptNextControl = True
        Me.dtpNgayLap.aaBorderLine = False
        Me.dtpNgayLap.aaForeColorLabel = System.Drawing.Color.Black
        Me.dtpNgayLap.aaLabel = "Ngày lập"
        Me.dtpNgayLap.aaLabelWidth = 100
        Me.dtpNgayLap.aaSeSelectionRange = New System.Windows.Forms.SelectionRange(New Date(2012, 6, 20, 0, 0, 0, 0), New Date(2012, 6, 20, 0, 0, 0, 0))
        Me.dtpNgayLap.aaValue = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpNgayLap.aaVisibleText = True
        Me.dtpNgayLap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dtpNgayLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNgayLap.Location = New System.Drawing.Point(6, 29)
        Me.dtpNgayLap.Name = "dtpNgayLap"
        Me.dtpNgayLap.Size = New System.Drawing.Size(202, 24)
        Me.dtpNgayLap.TabIndex = 1
        '
        'txtID1
        '
        Me.txtID1.aaAcceptNextControl = True
        Me.txtID1.aaBorderLine = False
        Me.txtID1.aaCustomFormat = "##,##0.########"
        Me.txtID1.aaDecimalPoint = False
        Me.txtID1.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtID1.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID1.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtID1.aaFormatThousands = False
        Me.txtID1.aaLabel = "Mã phiếu(ẩn)"
        Me.txtID1.aaLabelSize = 10
        Me.txtID1.aaLabelWidth = 90
        Me.txtID1.aaMultiline = False
        Me.txtID1.aaOnlyNumber = False
        Me.txtID1.aaReadOnly = False
        Me.txtID1.aaSelectAllFocus = True
        Me.txtID1.aaText = ""
        Me.txtID1.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtID1.aaVisibleText = True
        Me.txtID1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID1.Location = New System.Drawing.Point(492, 293)
        Me.txtID1.Name = "txtID1"
        Me.txtID1.Size = New System.Drawing.Size(119, 24)
        Me.txtID1.TabIndex = 27
        Me.txtID1.TabStop = False
        Me.txtID1.Visible = False
        '
        'txtTongTien
        '
        Me.txtTongTien.aaAcceptNextControl = True
        Me.txtTongTien.aaBorderLine = False
        Me.txtTongTien.aaCustomFormat = "##,##0.########"
        Me.txtTongTien.aaDecimalPoint = False
        Me.txtTongTien.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtTongTien.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTongTien.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtTongTien.aaFormatThousands = True
        Me.txtTongTien.aaLabel = "Tổng tiền trả"
        Me.txtTongTien.aaLabelSize = 10
        Me.txtTongTien.aaLabelWidth = 90
        Me.txtTongTien.aaMultiline = False
        Me.txtTongTien.aaOnlyNumber = True
        Me.txtTongTien.aaReadOnly = True
        Me.txtTongTien.aaSelectAllFocus = True
        Me.txtTongTien.aaText = "0"
        Me.txtTongTien.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTongTien.aaVisibleText = True
        Me.txtTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongTien.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.Location = New System.Drawing.Point(496, 503)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Size = New System.Drawing.Size(281, 24)
        Me.txtTongTien.TabIndex = 6
        '
        'txtTienHang
        '
        Me.txtTienHang.aaAcceptNextControl = True
        Me.txtTienHang.aaBorderLine = False
        Me.txtTienHang.aaCustomFormat = "##,##0.########"
        Me.txtTienHang.aaDecimalPoint = False
        Me.txtTienHang.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtTienHang.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTienHang.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtTienHang.aaFormatThousands = True
        Me.txtTienHang.aaLabel = "Tiền hàng"
        Me.txtTienHang.aaLabelSize = 10
        Me.txtTienHang.aaLabelWidth = 90
        Me.txtTienHang.aaMultiline = False
        Me.txtTienHang.aaOnlyNumber = True
        Me.txtTienHang.aaReadOnly = True
        Me.txtTienHang.aaSelectAllFocus = True
        Me.txtTienHang.aaText = "0"
        Me.txtTienHang.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTienHang.aaVisibleText = True
        Me.txtTienHang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienHang.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtTienHang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienHang.Location = New System.Drawing.Point(227, 480)
        Me.txtTienHang.Name = "txtTienHang"
        Me.txtTienHang.Size = New System.Drawing.Size(266, 24)
        Me.txtTienHang.TabIndex = 3
        '
        'txtChiPhi
        '
        Me.txtChiPhi.aaAcceptNextControl = True
        Me.txtChiPhi.aaBorderLine = False
        Me.txtChiPhi.aaCustomFormat = "##,##0.########"
        Me.txtChiPhi.aaDecimalPoint = False
        Me.txtChiPhi.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtChiPhi.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChiPhi.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtChiPhi.aaFormatThousands = True
        Me.txtChiPhi.aaLabel = "Chi phí"
        Me.txtChiPhi.aaLabelSize = 10
        Me.txtChiPhi.aaLabelWidth = 90
        Me.txtChiPhi.aaMultiline = False
        Me.txtChiPhi.aaOnlyNumber = True
        Me.txtChiPhi.aaReadOnly = True
        Me.txtChiPhi.aaSelectAllFocus = True
        Me.txtChiPhi.aaText = "0"
        Me.txtChiPhi.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtChiPhi.aaVisibleText = True
        Me.txtChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChiPhi.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtChiPhi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChiPhi.Location = New System.Drawing.Point(496, 480)
        Me.txtChiPhi.Name = "txtChiPhi"
        Me.txtChiPhi.Size = New System.Drawing.Size(281, 24)
        Me.txtChiPhi.TabIndex = 5
        '
        'txtTienThue
        '
        Me.txtTienThue.aaAcceptNextControl = True
        Me.txtTienThue.aaBorderLine = False
        Me.txtTienThue.aaCustomFormat = "##,##0.########"
        Me.txtTienThue.aaDecimalPoint = False
        Me.txtTienThue.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtTienThue.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTienThue.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtTienThue.aaFormatThousands = True
        Me.txtTienThue.aaLabel = "Tiền thuế"
        Me.txtTienThue.aaLabelSize = 10
        Me.txtTienThue.aaLabelWidth = 90
        Me.txtTienThue.aaMultiline = False
        Me.txtTienThue.aaOnlyNumber = True
        Me.txtTienThue.aaReadOnly = True
        Me.txtTienThue.aaSelectAllFocus = True
        Me.txtTienThue.aaText = "0"
        Me.txtTienThue.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTienThue.aaVisibleText = True
        Me.txtTienThue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienThue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtTienThue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienThue.Location = New System.Drawing.Point(227, 503)
        Me.txtTienThue.Name = "txtTienThue"
        Me.txtTienThue.Size = New System.Drawing.Size(266, 24)
        Me.txtTienThue.TabIndex = 4
        '
        'cboThueSuat
        '
        Me.cboThueSuat.aaAcceptNextControl = True
        Me.cboThueSuat.aaBorderLine = False
        Me.cboThueSuat.aaCodeWidth = 80
        Me.cboThueSuat.aaField3 = ""
        Me.cboThueSuat.aaField4 = ""
        Me.cboThueSuat.aaField5 = ""
        Me.cboThueSuat.aaForeColorLabel = System.Drawing.Color.Black
        Me.cboThueSuat.aaLabel = "Thuế suất"
        Me.cboThueSuat.aaLabelWidth = 70
        Me.cboThueSuat.aaListColWidth = "100,100,100,100"
        Me.cboThueSuat.aaMaxDropDownItems = 3
        Me.cboThueSuat.aaSelectIndex = -1
        Me.cboThueSuat.aaValueCode = ""
        Me.cboThueSuat.aaValueName = ""
        Me.cboThueSuat.aaVisibleAddNew = False
        Me.cboThueSuat.aaVisibleText = True
        Me.cboThueSuat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboThueSuat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cboThueSuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboThueSuat.Location = New System.Drawing.Point(6, 480)
        Me.cboThueSuat.Name = "cboThueSuat"
        Me.cboThueSuat.Size = New System.Drawing.Size(214, 24)
        Me.cboThueSuat.TabIndex = 2
        '
        'btnF3
        '
        Me.btnF3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF3.Image = CType(resources.GetObject("btnF3.Image"), System.Drawing.Image)
        Me.btnF3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF3.Location = New System.Drawing.Point(354, 533)
        Me.btnF3.Margin = New System.Windows.Forms.Padding(4)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(64, 25)
        Me.btnF3.TabIndex = 7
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
        Me.btnF2.Location = New System.Drawing.Point(482, 533)
        Me.btnF2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(64, 25)
        Me.btnF2.TabIndex = 9
        Me.btnF2.Text = "Sửa"
        Me.btnF2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF2, "F2")
        Me.btnF2.UseVisualStyleBackColor = True
        '
        'btnF4
        '
        Me.btnF4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF4.Image = CType(resources.GetObject("btnF4.Image"), System.Drawing.Image)
        Me.btnF4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF4.Location = New System.Drawing.Point(417, 533)
        Me.btnF4.Margin = New System.Windows.Forms.Padding(4)
        Me.btnF4.Name = "btnF4"
        Me.btnF4.Size = New System.Drawing.Size(64, 25)
        Me.btnF4.TabIndex = 8
        Me.btnF4.Text = "Lưu"
        Me.btnF4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF4, "F4")
        Me.btnF4.UseVisualStyleBackColor = True
        '
        'btnF5
        '
        Me.btnF5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF5.Image = CType(resources.GetObject("btnF5.Image"), System.Drawing.Image)
        Me.btnF5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF5.Location = New System.Drawing.Point(547, 533)
        Me.btnF5.Margin = New System.Windows.Forms.Padding(4)
        Me.btnF5.Name = "btnF5"
        Me.btnF5.Size = New System.Drawing.Size(64, 25)
        Me.btnF5.TabIndex = 10
        Me.btnF5.Text = "Xoá"
        Me.btnF5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF5, "F5")
        Me.btnF5.UseVisualStyleBackColor = True
        '
        'btnF9
        '
        Me.btnF9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnF9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF9.Image = CType(resources.GetObject("btnF9.Image"), System.Drawing.Image)
        Me.btnF9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnF9.Location = New System.Drawing.Point(621, 533)
        Me.btnF9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnF9.Name = "btnF9"
        Me.btnF9.Size = New System.Drawing.Size(65, 25)
        Me.btnF9.TabIndex = 11
        Me.btnF9.Text = "In ấn"
        Me.btnF9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnF9, "F9")
        Me.btnF9.UseVisualStyleBackColor = True
        '
        'btnTimHD
        '
        Me.btnTimHD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTimHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimHD.Image = CType(resources.GetObject("btnTimHD.Image"), System.Drawing.Image)
        Me.btnTimHD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTimHD.Location = New System.Drawing.Point(268, 76)
        Me.btnTimHD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTimHD.Name = "btnTimHD"
        Me.btnTimHD.Size = New System.Drawing.Size(95, 22)
        Me.btnTimHD.TabIndex = 146
        Me.btnTimHD.TabStop = False
        Me.btnTimHD.Text = "Tìm hợp đồng"
        Me.btnTimHD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnTimHD, "F6")
        Me.btnTimHD.UseVisualStyleBackColor = True
        '
        'txtDonDatHang2
        '
        Me.txtDonDatHang2.aaAcceptNextControl = True
        Me.txtDonDatHang2.aaBorderLine = False
        Me.txtDonDatHang2.aaCustomFormat = "##,##0.########"
        Me.txtDonDatHang2.aaDecimalPoint = False
        Me.txtDonDatHang2.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtDonDatHang2.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDonDatHang2.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtDonDatHang2.aaFormatThousands = False
        Me.txtDonDatHang2.aaLabel = "HD đặt hàng"
        Me.txtDonDatHang2.aaLabelSize = 10
        Me.txtDonDatHang2.aaLabelWidth = 100
        Me.txtDonDatHang2.aaMultiline = False
        Me.txtDonDatHang2.aaOnlyNumber = False
        Me.txtDonDatHang2.aaReadOnly = True
        Me.txtDonDatHang2.aaSelectAllFocus = True
        Me.txtDonDatHang2.aaText = ""
        Me.txtDonDatHang2.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDonDatHang2.aaVisibleText = True
        Me.txtDonDatHang2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDonDatHang2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtDonDatHang2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDonDatHang2.Location = New System.Drawing.Point(5, 75)
        Me.txtDonDatHang2.Name = "txtDonDatHang2"
        Me.txtDonDatHang2.Size = New System.Drawing.Size(262, 24)
        Me.txtDonDatHang2.TabIndex = 3
        Me.txtDonDatHang2.Tag = ""
        '
        'txtDonDatHang
        '
        Me.txtDonDatHang.aaAcceptNextControl = True
        Me.txtDonDatHang.aaBorderLine = False
        Me.txtDonDatHang.aaCustomFormat = "##,##0.########"
        Me.txtDonDatHang.aaDecimalPoint = False
        Me.txtDonDatHang.aaFontText = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtDonDatHang.aaForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDonDatHang.aaForeColorLabel = System.Drawing.Color.Black
        Me.txtDonDatHang.aaFormatThousands = False
        Me.txtDonDatHang.aaLabel = "HD đặt hàng"
        Me.txtDonDatHang.aaLabelSize = 10
        Me.txtDonDatHang.aaLabelWidth = 100
        Me.txtDonDatHang.aaMultiline = False
        Me.txtDonDatHang.aaOnlyNumber = False
        Me.txtDonDatHang.aaReadOnly = False
        Me.txtDonDatHang.aaSelectAllFocus = True
        Me.txtDonDatHang.aaText = ""
        Me.txtDonDatHang.aaTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDonDatHang.aaVisibleText = True
        Me.txtDonDatHang.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.txtDonDatHang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDonDatHang.Location = New System.Drawing.Point(328, 293)
        Me.txtDonDatHang.Name = "txtDonDatHang"
        Me.txtDonDatHang.Size = New System.Drawing.Size(140, 24)
        Me.txtDonDatHang.TabIndex = 137
        Me.txtDonDatHang.Tag = ""
        Me.txtDonDatHang.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 1)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboMaKH)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtID2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtpNgayHT)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtpNgayLap)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDiaChi)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboMaNVLap)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDienThoai)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.LnkKhoaSo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkKhoaSo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSoHoaDon)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnTimHD)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSoSeri)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtGhiChu)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtDonDatHang2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtpNgayHoaDon)
        Me.SplitContainer1.Size = New System.Drawing.Size(782, 151)
        Me.SplitContainer1.SplitterDistance = 402
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(380, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 16)
        Me.Label6.TabIndex = 125
        Me.Label6.Tag = "s,l"
        Me.Label6.Text = "*"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(381, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 16)
        Me.Label5.TabIndex = 124
        Me.Label5.Tag = "s,l"
        Me.Label5.Text = "*"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(380, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 16)
        Me.Label4.TabIndex = 123
        Me.Label4.Tag = "s,l"
        Me.Label4.Text = "*"
        '
        'lnkRefesh
        '
        Me.lnkRefesh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkRefesh.AutoSize = True
        Me.lnkRefesh.Location = New System.Drawing.Point(3, 542)
        Me.lnkRefesh.Name = "lnkRefesh"
        Me.lnkRefesh.Size = New System.Drawing.Size(104, 16)
        Me.lnkRefesh.TabIndex = 140
        Me.lnkRefesh.TabStop = True
        Me.lnkRefesh.Text = "Làm mới dữ liệu"
        '
        'LnkKhoaSo
        '
        Me.LnkKhoaSo.AutoSize = True
        Me.LnkKhoaSo.Location = New System.Drawing.Point(104, 128)
        Me.LnkKhoaSo.Name = "LnkKhoaSo"
        Me.LnkKhoaSo.Size = New System.Drawing.Size(114, 16)
        Me.LnkKhoaSo.TabIndex = 156
        Me.LnkKhoaSo.TabStop = True
        Me.LnkKhoaSo.Text = "Khóa sổ chứng từ"
        Me.LnkKhoaSo.Visible = False
        '
        'chkKhoaSo
        '
        Me.chkKhoaSo.aaAcceptNextControl = True
        Me.chkKhoaSo.aaChecked = False
        Me.chkKhoaSo.aaEnterNextControl = True
        Me.chkKhoaSo.aaLabel = "Khóa sổ chứng từ"
        Me.chkKhoaSo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKhoaSo.AutoSize = True
        Me.chkKhoaSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKhoaSo.Location = New System.Drawing.Point(232, 126)
        Me.chkKhoaSo.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKhoaSo.Name = "chkKhoaSo"
        Me.chkKhoaSo.Size = New System.Drawing.Size(128, 20)
        Me.chkKhoaSo.TabIndex = 155
        Me.chkKhoaSo.Text = "Khóa sổ chứng từ"
        Me.chkKhoaSo.UseVisualStyleBackColor = True
        '
        'S03F_HoaDonMuaHang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.lnkRefesh)
        Me.Controls.Add(Me.txtChiPhi)
        Me.Controls.Add(Me.cboThueSuat)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.txtTongTien)
        Me.Controls.Add(Me.txtTienHang)
        Me.Controls.Add(Me.txtTienThue)
        Me.Controls.Add(Me.btnF9)
        Me.Controls.Add(Me.txtDonDatHang)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF5)
        Me.Controls.Add(Me.txtID1)
        Me.Controls.Add(Me.g)
        Me.Controls.Add(Me.cboTrangThaiCT)
        Me.Controls.Add(Me.cboLoaiCT)
        Me.Name = "S03F_HoaDonMuaHang"
        Me.Text = "HOA DON MUA HANG"
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.cboLoaiCT, 0)
        Me.Controls.SetChildIndex(Me.cboTrangThaiCT, 0)
        Me.Controls.SetChildIndex(Me.btnESC, 0)
        Me.Controls.SetChildIndex(Me.g, 0)
        Me.Controls.SetChildIndex(Me.txtID1, 0)
        Me.Controls.SetChildIndex(Me.btnF5, 0)
        Me.Controls.SetChildIndex(Me.btnF4, 0)
        Me.Controls.SetChildIndex(Me.btnF2, 0)
        Me.Controls.SetChildIndex(Me.btnF3, 0)
        Me.Controls.SetChildIndex(Me.txtDonDatHang, 0)
        Me.Controls.SetChildIndex(Me.btnF9, 0)
        Me.Controls.SetChildIndex(Me.txtTienThue, 0)
        Me.Controls.SetChildIndex(Me.txtTienHang, 0)
        Me.Controls.SetChildIndex(Me.txtTongTien, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.Controls.SetChildIndex(Me.cboThueSuat, 0)
        Me.Controls.SetChildIndex(Me.txtChiPhi, 0)
        Me.Controls.SetChildIndex(Me.lnkRefesh, 0)
        CType(Me.g, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents g As sg_Controls.sg_Grid
    Friend WithEvents txtSoHoaDon As sg_Controls.sg_TextBox
    Friend WithEvents txtID2 As sg_Controls.sg_TextBox
    Friend WithEvents dtpNgayHoaDon As sg_Controls.sg_DateTimePicker
    Friend WithEvents txtGhiChu As sg_Controls.sg_TextBox
    Friend WithEvents txtSoSeri As sg_Controls.sg_TextBox
    Friend WithEvents cboTrangThaiCT As sg_Controls.sg_ComboTwoCol
    Friend WithEvents cboLoaiCT As sg_Controls.sg_ComboTwoCol
    Friend WithEvents txtDienThoai As sg_Controls.sg_TextBox
    Friend WithEvents txtDiaChi As sg_Controls.sg_TextBox
    Friend WithEvents cboMaKH As sg_Controls.sg_ComboTwoCol
    Friend WithEvents dtpNgayHT As sg_Controls.sg_DateTimePicker
    Friend WithEvents cboMaNVLap As sg_Controls.sg_ComboTwoCol
    Friend WithEvents dtpNgayLap As sg_Controls.sg_DateTimePicker
    Friend WithEvents txtID1 As sg_Controls.sg_TextBox
    Friend WithEvents txtTongTien As sg_Controls.sg_TextBox
    Friend WithEvents txtTienHang As sg_Controls.sg_TextBox
    Friend WithEvents txtChiPhi As sg_Controls.sg_TextBox
    Friend WithEvents txtTienThue As sg_Controls.sg_TextBox
    Friend WithEvents cboThueSuat As sg_Controls.sg_ComboTwoCol
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnF3 As System.Windows.Forms.Button
    Public WithEvents btnF2 As System.Windows.Forms.Button
    Public WithEvents btnF4 As System.Windows.Forms.Button
    Public WithEvents btnF5 As System.Windows.Forms.Button
    Public WithEvents btnF9 As System.Windows.Forms.Button
    Friend WithEvents txtDonDatHang2 As sg_Controls.sg_TextBox
    Friend WithEvents txtDonDatHang As sg_Controls.sg_TextBox
    Public WithEvents btnTimHD As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lnkRefesh As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkKhoaSo As System.Windows.Forms.LinkLabel
    Friend WithEvents chkKhoaSo As sg_Controls.sg_CheckBox
End Class
