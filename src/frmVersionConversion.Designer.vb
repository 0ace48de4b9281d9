Partial Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersionConversion))
        Me.pnlTop = New DevComponents.DotNetBar.PanelEx()
        Me.cmdConv = New DevComponents.DotNetBar.ButtonX()
        Me.cmdExit = New DevComponents.DotNetBar.ButtonX()
        Me.lblTitle = New DevComponents.DotNetBar.LabelX()
        Me.pnlBottom = New DevComponents.DotNetBar.PanelEx()
        Me.grpInfo = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.Lbl = New DevComponents.DotNetBar.LabelX()
        Me.pnlCenter = New DevComponents.DotNetBar.PanelEx()
        Me.chkBigup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkName = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Bar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lblConvInfo = New DevComponents.DotNetBar.LabelX()
        Me.sprConvList = New FarPoint.Win.Spread.FpSpread()
        Me.sprConvList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.sprConvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprConvList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.pnlTop.Controls.Add(Me.cmdConv)
        Me.pnlTop.Controls.Add(Me.cmdExit)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(465, 32)
        Me.pnlTop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTop.Style.GradientAngle = 90
        Me.pnlTop.TabIndex = 0
        '
        'cmdConv
        '
        Me.cmdConv.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdConv.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdConv.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdConv.Location = New System.Drawing.Point(337, 3)
        Me.cmdConv.Name = "cmdConv"
        Me.cmdConv.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdConv.Size = New System.Drawing.Size(61, 24)
        Me.cmdConv.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmdConv.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61609) & ""
        Me.cmdConv.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.cmdConv.SymbolSize = 13.0!
        Me.cmdConv.TabIndex = 200
        Me.cmdConv.Text = "시작"
        '
        'cmdExit
        '
        Me.cmdExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdExit.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdExit.Location = New System.Drawing.Point(400, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdExit.Size = New System.Drawing.Size(61, 24)
        Me.cmdExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmdExit.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61457) & ""
        Me.cmdExit.SymbolColor = System.Drawing.Color.Red
        Me.cmdExit.SymbolSize = 13.0!
        Me.cmdExit.TabIndex = 199
        Me.cmdExit.Text = "종료"
        '
        'lblTitle
        '
        Me.lblTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitle.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTitle.Location = New System.Drawing.Point(6, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(313, 17)
        Me.lblTitle.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61642) & ""
        Me.lblTitle.SymbolColor = System.Drawing.Color.Blue
        Me.lblTitle.SymbolSize = 14.0!
        Me.lblTitle.TabIndex = 198
        '
        'pnlBottom
        '
        Me.pnlBottom.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.pnlBottom.Controls.Add(Me.grpInfo)
        Me.pnlBottom.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 391)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(465, 118)
        Me.pnlBottom.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottom.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBottom.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBottom.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBottom.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBottom.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBottom.Style.GradientAngle = 90
        Me.pnlBottom.TabIndex = 7
        '
        'grpInfo
        '
        Me.grpInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpInfo.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpInfo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpInfo.Controls.Add(Me.lblInfo)
        Me.grpInfo.Controls.Add(Me.Lbl)
        Me.grpInfo.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpInfo.DrawTitleBox = False
        Me.grpInfo.Location = New System.Drawing.Point(6, 6)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(455, 107)
        Me.grpInfo.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpInfo.Style.BackColorGradientAngle = 90
        Me.grpInfo.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpInfo.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInfo.Style.BorderBottomWidth = 1
        Me.grpInfo.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpInfo.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInfo.Style.BorderLeftWidth = 1
        Me.grpInfo.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInfo.Style.BorderRightWidth = 1
        Me.grpInfo.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInfo.Style.BorderTopWidth = 1
        Me.grpInfo.Style.CornerDiameter = 4
        Me.grpInfo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpInfo.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpInfo.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpInfo.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpInfo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpInfo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpInfo.TabIndex = 0
        Me.grpInfo.Text = "안내"
        '
        'lblInfo
        '
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfo.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblInfo.Location = New System.Drawing.Point(2, 41)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(445, 39)
        Me.lblInfo.SymbolColor = System.Drawing.Color.Blue
        Me.lblInfo.SymbolSize = 14.0!
        Me.lblInfo.TabIndex = 201
        Me.lblInfo.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblInfo.WordWrap = True
        '
        'Lbl
        '
        Me.Lbl.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lbl.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Lbl.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Lbl.Location = New System.Drawing.Point(2, 3)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(445, 31)
        Me.Lbl.SymbolColor = System.Drawing.Color.Blue
        Me.Lbl.SymbolSize = 14.0!
        Me.Lbl.TabIndex = 200
        Me.Lbl.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.Lbl.WordWrap = True
        '
        'pnlCenter
        '
        Me.pnlCenter.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlCenter.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.pnlCenter.Controls.Add(Me.chkBigup)
        Me.pnlCenter.Controls.Add(Me.chkName)
        Me.pnlCenter.Controls.Add(Me.Bar)
        Me.pnlCenter.Controls.Add(Me.lblConvInfo)
        Me.pnlCenter.Controls.Add(Me.sprConvList)
        Me.pnlCenter.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 32)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(465, 359)
        Me.pnlCenter.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlCenter.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlCenter.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlCenter.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlCenter.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlCenter.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlCenter.Style.GradientAngle = 90
        Me.pnlCenter.TabIndex = 11
        '
        'chkBigup
        '
        Me.chkBigup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBigup.Location = New System.Drawing.Point(108, 57)
        Me.chkBigup.Name = "chkBigup"
        Me.chkBigup.Size = New System.Drawing.Size(127, 17)
        Me.chkBigup.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkBigup.TabIndex = 202
        Me.chkBigup.Text = "일반단가 변환"
        Me.chkBigup.TextColor = System.Drawing.Color.Blue
        '
        'chkName
        '
        Me.chkName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkName.Location = New System.Drawing.Point(13, 57)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(89, 17)
        Me.chkName.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkName.TabIndex = 201
        Me.chkName.Text = "명칭 변환"
        Me.chkName.TextColor = System.Drawing.Color.Blue
        '
        'Bar
        '
        Me.Bar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Bar.Location = New System.Drawing.Point(6, 332)
        Me.Bar.Name = "Bar"
        Me.Bar.Size = New System.Drawing.Size(455, 21)
        Me.Bar.TabIndex = 200
        Me.Bar.Text = "ProgressBarX1"
        '
        'lblConvInfo
        '
        Me.lblConvInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblConvInfo.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblConvInfo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblConvInfo.Location = New System.Drawing.Point(6, 6)
        Me.lblConvInfo.Name = "lblConvInfo"
        Me.lblConvInfo.Size = New System.Drawing.Size(452, 42)
        Me.lblConvInfo.Symbol = "" & Global.Microsoft.VisualBasic.ChrW(61449) & ""
        Me.lblConvInfo.SymbolColor = System.Drawing.Color.Blue
        Me.lblConvInfo.SymbolSize = 14.0!
        Me.lblConvInfo.TabIndex = 199
        Me.lblConvInfo.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblConvInfo.WordWrap = True
        '
        'sprConvList
        '
        Me.sprConvList.AccessibleDescription = "sprConvList, Sheet1, Row 0, Column 0"
        Me.sprConvList.Location = New System.Drawing.Point(6, 80)
        Me.sprConvList.Name = "sprConvList"
        Me.sprConvList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprConvList_Sheet1})
        Me.sprConvList.Size = New System.Drawing.Size(455, 249)
        Me.sprConvList.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Default
        Me.sprConvList.TabIndex = 0
        '
        'sprConvList_Sheet1
        '
        Me.sprConvList_Sheet1.Reset()
        Me.sprConvList_Sheet1.SheetName = "Sheet1"
        Me.sprConvList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'Formulas
        '
        Me.sprConvList_Sheet1.ColumnCount = 3
        Me.sprConvList_Sheet1.RowHeader.ColumnCount = 0
        Me.sprConvList_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Default
        Me.sprConvList_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprConvList_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.sprConvList_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprConvList_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprConvList_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "선택"
        Me.sprConvList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "순번"
        Me.sprConvList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "명칭"
        Me.sprConvList_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprConvList_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.sprConvList_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.sprConvList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprConvList_Sheet1.Columns.Get(0).Label = "선택"
        Me.sprConvList_Sheet1.Columns.Get(0).Tag = "C"
        Me.sprConvList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprConvList_Sheet1.Columns.Get(0).Width = 35.0!
        TextCellType2.ReadOnly = True
        Me.sprConvList_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.sprConvList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprConvList_Sheet1.Columns.Get(1).Label = "순번"
        Me.sprConvList_Sheet1.Columns.Get(1).Locked = True
        Me.sprConvList_Sheet1.Columns.Get(1).Tag = "순번"
        Me.sprConvList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprConvList_Sheet1.Columns.Get(1).Width = 34.0!
        Me.sprConvList_Sheet1.Columns.Get(2).CellType = TextCellType3
        Me.sprConvList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprConvList_Sheet1.Columns.Get(2).Label = "명칭"
        Me.sprConvList_Sheet1.Columns.Get(2).Locked = True
        Me.sprConvList_Sheet1.Columns.Get(2).Tag = "명칭"
        Me.sprConvList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprConvList_Sheet1.Columns.Get(2).Width = 364.0!
        Me.sprConvList_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.DefaultStyle.Locked = False
        Me.sprConvList_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprConvList_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprConvList_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.sprConvList_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprConvList_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprConvList_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.Protect = True
        Me.sprConvList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprConvList_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprConvList_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprConvList_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprConvList_Sheet1.SheetCornerStyle.Locked = False
        Me.sprConvList_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.sprConvList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprConvList_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprConvList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmVersionConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 509)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVersionConversion"
        Me.Text = "버전별 변환프로그램"
        Me.TopMost = True
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.grpInfo.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.sprConvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprConvList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
