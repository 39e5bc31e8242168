Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btn200Percent As DesktopRadar.GlassButton
    Friend WithEvents btn100Percent As DesktopRadar.GlassButton
    Friend WithEvents btn75Percent As DesktopRadar.GlassButton
    Friend WithEvents btn50Percent As DesktopRadar.GlassButton
    Friend WithEvents btn25Percent As DesktopRadar.GlassButton
    Friend WithEvents btnBorderColor As DesktopRadar.GlassButton
    Friend WithEvents nudRefreshInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtURLRadarImageFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents nudBorderWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudImageSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudArrayNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents GlassButton1 As DesktopRadar.GlassButton
    Friend WithEvents GlassButton2 As DesktopRadar.GlassButton
    Friend WithEvents GlassButton3 As DesktopRadar.GlassButton
    Friend WithEvents GlassButton4 As DesktopRadar.GlassButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.btn200Percent = New DesktopRadar.GlassButton
        Me.btn100Percent = New DesktopRadar.GlassButton
        Me.btn75Percent = New DesktopRadar.GlassButton
        Me.btn50Percent = New DesktopRadar.GlassButton
        Me.btn25Percent = New DesktopRadar.GlassButton
        Me.btnBorderColor = New DesktopRadar.GlassButton
        Me.nudRefreshInterval = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtURLRadarImageFile = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.nudBorderWidth = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudImageSize = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudLeft = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.nudTop = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cbEnabled = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.nudArrayNumber = New System.Windows.Forms.NumericUpDown
        Me.GlassButton1 = New DesktopRadar.GlassButton
        Me.GlassButton2 = New DesktopRadar.GlassButton
        Me.GlassButton3 = New DesktopRadar.GlassButton
        Me.GlassButton4 = New DesktopRadar.GlassButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        CType(Me.nudRefreshInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBorderWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudImageSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.nudArrayNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn200Percent
        '
        Me.btn200Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn200Percent.ClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn200Percent.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn200Percent.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btn200Percent.ClickForeColor = System.Drawing.Color.White
        Me.btn200Percent.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btn200Percent.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btn200Percent.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btn200Percent.DropShadowColor = System.Drawing.Color.Black
        Me.btn200Percent.DropShadowOffsetX = 0.5!
        Me.btn200Percent.DropShadowOffsetY = 0.5!
        Me.btn200Percent.DropShadowStrength = CType(128, Short)
        Me.btn200Percent.DropShadowVisible = True
        Me.btn200Percent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn200Percent.ForeColor = System.Drawing.Color.White
        Me.btn200Percent.Image = Nothing
        Me.btn200Percent.ImageAlign = Nothing
        Me.btn200Percent.ImageIndex = Nothing
        Me.btn200Percent.ImageList = Nothing
        Me.btn200Percent.Location = New System.Drawing.Point(74, 76)
        Me.btn200Percent.MakeImageTransparent = True
        Me.btn200Percent.MouseOverStyle.ColorEnd = System.Drawing.Color.SandyBrown
        Me.btn200Percent.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn200Percent.MouseOverStyle.ColorStart = System.Drawing.Color.SaddleBrown
        Me.btn200Percent.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btn200Percent.Name = "btn200Percent"
        Me.btn200Percent.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btn200Percent.Size = New System.Drawing.Size(50, 20)
        Me.btn200Percent.TabIndex = 54
        Me.btn200Percent.Text = "200%"
        Me.btn200Percent.TextAboveHighlight = True
        Me.btn200Percent.UnClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn200Percent.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn200Percent.UnClickedStyle.ColorStart = System.Drawing.Color.DarkRed
        '
        'btn100Percent
        '
        Me.btn100Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn100Percent.ClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn100Percent.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn100Percent.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btn100Percent.ClickForeColor = System.Drawing.Color.White
        Me.btn100Percent.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btn100Percent.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btn100Percent.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btn100Percent.DropShadowColor = System.Drawing.Color.Black
        Me.btn100Percent.DropShadowOffsetX = 0.5!
        Me.btn100Percent.DropShadowOffsetY = 0.5!
        Me.btn100Percent.DropShadowStrength = CType(128, Short)
        Me.btn100Percent.DropShadowVisible = True
        Me.btn100Percent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn100Percent.ForeColor = System.Drawing.Color.White
        Me.btn100Percent.Image = Nothing
        Me.btn100Percent.ImageAlign = Nothing
        Me.btn100Percent.ImageIndex = Nothing
        Me.btn100Percent.ImageList = Nothing
        Me.btn100Percent.Location = New System.Drawing.Point(18, 76)
        Me.btn100Percent.MakeImageTransparent = True
        Me.btn100Percent.MouseOverStyle.ColorEnd = System.Drawing.Color.SandyBrown
        Me.btn100Percent.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn100Percent.MouseOverStyle.ColorStart = System.Drawing.Color.SaddleBrown
        Me.btn100Percent.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btn100Percent.Name = "btn100Percent"
        Me.btn100Percent.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btn100Percent.Size = New System.Drawing.Size(50, 20)
        Me.btn100Percent.TabIndex = 53
        Me.btn100Percent.Text = "100%"
        Me.btn100Percent.TextAboveHighlight = True
        Me.btn100Percent.UnClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn100Percent.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn100Percent.UnClickedStyle.ColorStart = System.Drawing.Color.DarkRed
        '
        'btn75Percent
        '
        Me.btn75Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn75Percent.ClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn75Percent.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn75Percent.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btn75Percent.ClickForeColor = System.Drawing.Color.White
        Me.btn75Percent.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btn75Percent.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btn75Percent.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btn75Percent.DropShadowColor = System.Drawing.Color.Black
        Me.btn75Percent.DropShadowOffsetX = 0.5!
        Me.btn75Percent.DropShadowOffsetY = 0.5!
        Me.btn75Percent.DropShadowStrength = CType(128, Short)
        Me.btn75Percent.DropShadowVisible = True
        Me.btn75Percent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn75Percent.ForeColor = System.Drawing.Color.White
        Me.btn75Percent.Image = Nothing
        Me.btn75Percent.ImageAlign = Nothing
        Me.btn75Percent.ImageIndex = Nothing
        Me.btn75Percent.ImageList = Nothing
        Me.btn75Percent.Location = New System.Drawing.Point(92, 52)
        Me.btn75Percent.MakeImageTransparent = True
        Me.btn75Percent.MouseOverStyle.ColorEnd = System.Drawing.Color.SandyBrown
        Me.btn75Percent.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn75Percent.MouseOverStyle.ColorStart = System.Drawing.Color.SaddleBrown
        Me.btn75Percent.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btn75Percent.Name = "btn75Percent"
        Me.btn75Percent.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btn75Percent.Size = New System.Drawing.Size(32, 20)
        Me.btn75Percent.TabIndex = 52
        Me.btn75Percent.Text = "75%"
        Me.btn75Percent.TextAboveHighlight = True
        Me.btn75Percent.UnClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn75Percent.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn75Percent.UnClickedStyle.ColorStart = System.Drawing.Color.DarkRed
        '
        'btn50Percent
        '
        Me.btn50Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn50Percent.ClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn50Percent.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn50Percent.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btn50Percent.ClickForeColor = System.Drawing.Color.White
        Me.btn50Percent.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btn50Percent.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btn50Percent.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btn50Percent.DropShadowColor = System.Drawing.Color.Black
        Me.btn50Percent.DropShadowOffsetX = 0.5!
        Me.btn50Percent.DropShadowOffsetY = 0.5!
        Me.btn50Percent.DropShadowStrength = CType(128, Short)
        Me.btn50Percent.DropShadowVisible = True
        Me.btn50Percent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn50Percent.ForeColor = System.Drawing.Color.White
        Me.btn50Percent.Image = Nothing
        Me.btn50Percent.ImageAlign = Nothing
        Me.btn50Percent.ImageIndex = Nothing
        Me.btn50Percent.ImageList = Nothing
        Me.btn50Percent.Location = New System.Drawing.Point(54, 52)
        Me.btn50Percent.MakeImageTransparent = True
        Me.btn50Percent.MouseOverStyle.ColorEnd = System.Drawing.Color.SandyBrown
        Me.btn50Percent.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn50Percent.MouseOverStyle.ColorStart = System.Drawing.Color.SaddleBrown
        Me.btn50Percent.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btn50Percent.Name = "btn50Percent"
        Me.btn50Percent.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btn50Percent.Size = New System.Drawing.Size(32, 20)
        Me.btn50Percent.TabIndex = 51
        Me.btn50Percent.Text = "50%"
        Me.btn50Percent.TextAboveHighlight = True
        Me.btn50Percent.UnClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn50Percent.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn50Percent.UnClickedStyle.ColorStart = System.Drawing.Color.DarkRed
        '
        'btn25Percent
        '
        Me.btn25Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn25Percent.ClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn25Percent.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn25Percent.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btn25Percent.ClickForeColor = System.Drawing.Color.White
        Me.btn25Percent.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btn25Percent.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btn25Percent.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btn25Percent.DropShadowColor = System.Drawing.Color.Black
        Me.btn25Percent.DropShadowOffsetX = 0.5!
        Me.btn25Percent.DropShadowOffsetY = 0.5!
        Me.btn25Percent.DropShadowStrength = CType(128, Short)
        Me.btn25Percent.DropShadowVisible = True
        Me.btn25Percent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn25Percent.ForeColor = System.Drawing.Color.White
        Me.btn25Percent.Image = Nothing
        Me.btn25Percent.ImageAlign = Nothing
        Me.btn25Percent.ImageIndex = Nothing
        Me.btn25Percent.ImageList = Nothing
        Me.btn25Percent.Location = New System.Drawing.Point(18, 52)
        Me.btn25Percent.MakeImageTransparent = True
        Me.btn25Percent.MouseOverStyle.ColorEnd = System.Drawing.Color.SandyBrown
        Me.btn25Percent.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn25Percent.MouseOverStyle.ColorStart = System.Drawing.Color.SaddleBrown
        Me.btn25Percent.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btn25Percent.Name = "btn25Percent"
        Me.btn25Percent.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btn25Percent.Size = New System.Drawing.Size(32, 20)
        Me.btn25Percent.TabIndex = 50
        Me.btn25Percent.Text = "25%"
        Me.btn25Percent.TextAboveHighlight = True
        Me.btn25Percent.UnClickedStyle.ColorEnd = System.Drawing.Color.Red
        Me.btn25Percent.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btn25Percent.UnClickedStyle.ColorStart = System.Drawing.Color.DarkRed
        '
        'btnBorderColor
        '
        Me.btnBorderColor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBorderColor.ClickedStyle.ColorEnd = System.Drawing.Color.DarkViolet
        Me.btnBorderColor.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btnBorderColor.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.btnBorderColor.ClickForeColor = System.Drawing.Color.White
        Me.btnBorderColor.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.btnBorderColor.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnBorderColor.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.btnBorderColor.DropShadowColor = System.Drawing.Color.Black
        Me.btnBorderColor.DropShadowOffsetX = 0.5!
        Me.btnBorderColor.DropShadowOffsetY = 0.5!
        Me.btnBorderColor.DropShadowStrength = CType(128, Short)
        Me.btnBorderColor.DropShadowVisible = True
        Me.btnBorderColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorderColor.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBorderColor.Image = Nothing
        Me.btnBorderColor.ImageAlign = Nothing
        Me.btnBorderColor.ImageIndex = Nothing
        Me.btnBorderColor.ImageList = Nothing
        Me.btnBorderColor.Location = New System.Drawing.Point(138, 82)
        Me.btnBorderColor.MakeImageTransparent = True
        Me.btnBorderColor.MouseOverStyle.ColorEnd = System.Drawing.Color.Red
        Me.btnBorderColor.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btnBorderColor.MouseOverStyle.ColorStart = System.Drawing.Color.DarkRed
        Me.btnBorderColor.MouseRolloverForeColor = System.Drawing.Color.White
        Me.btnBorderColor.Name = "btnBorderColor"
        Me.btnBorderColor.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.btnBorderColor.Size = New System.Drawing.Size(76, 20)
        Me.btnBorderColor.TabIndex = 49
        Me.btnBorderColor.Text = "Border Color"
        Me.btnBorderColor.TextAboveHighlight = True
        Me.btnBorderColor.UnClickedStyle.ColorEnd = System.Drawing.Color.BlueViolet
        Me.btnBorderColor.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.btnBorderColor.UnClickedStyle.ColorStart = System.Drawing.Color.DarkBlue
        '
        'nudRefreshInterval
        '
        Me.nudRefreshInterval.BackColor = System.Drawing.Color.AliceBlue
        Me.nudRefreshInterval.Location = New System.Drawing.Point(148, 8)
        Me.nudRefreshInterval.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nudRefreshInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRefreshInterval.Name = "nudRefreshInterval"
        Me.nudRefreshInterval.Size = New System.Drawing.Size(48, 20)
        Me.nudRefreshInterval.TabIndex = 39
        Me.nudRefreshInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.BackColor = System.Drawing.Color.Purple
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(14, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 20)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "URL"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtURLRadarImageFile
        '
        Me.txtURLRadarImageFile.AllowDrop = True
        Me.txtURLRadarImageFile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtURLRadarImageFile.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtURLRadarImageFile.ForeColor = System.Drawing.Color.Black
        Me.txtURLRadarImageFile.Location = New System.Drawing.Point(42, 158)
        Me.txtURLRadarImageFile.Name = "txtURLRadarImageFile"
        Me.txtURLRadarImageFile.Size = New System.Drawing.Size(228, 20)
        Me.txtURLRadarImageFile.TabIndex = 47
        Me.txtURLRadarImageFile.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel1.Location = New System.Drawing.Point(222, 82)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(48, 20)
        Me.Panel1.TabIndex = 46
        '
        'nudBorderWidth
        '
        Me.nudBorderWidth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudBorderWidth.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.nudBorderWidth.Location = New System.Drawing.Point(222, 58)
        Me.nudBorderWidth.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudBorderWidth.Name = "nudBorderWidth"
        Me.nudBorderWidth.Size = New System.Drawing.Size(48, 20)
        Me.nudBorderWidth.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label4.Location = New System.Drawing.Point(142, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Border Width"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudImageSize
        '
        Me.nudImageSize.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudImageSize.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.nudImageSize.Location = New System.Drawing.Point(222, 34)
        Me.nudImageSize.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudImageSize.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudImageSize.Name = "nudImageSize"
        Me.nudImageSize.Size = New System.Drawing.Size(48, 20)
        Me.nudImageSize.TabIndex = 42
        Me.nudImageSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label3.Location = New System.Drawing.Point(134, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Size of Image (%)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.Maroon
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(22, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Quick Size Adjust >"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.RoyalBlue
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 20)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Refresh Interval in Minutes"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudLeft
        '
        Me.nudLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudLeft.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.nudLeft.Location = New System.Drawing.Point(190, 110)
        Me.nudLeft.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(80, 20)
        Me.nudLeft.TabIndex = 56
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Gold
        Me.Label6.Location = New System.Drawing.Point(10, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 20)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Left Position on Desktop (pixels)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudTop
        '
        Me.nudTop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudTop.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.nudTop.Location = New System.Drawing.Point(190, 134)
        Me.nudTop.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(80, 20)
        Me.nudTop.TabIndex = 58
        Me.nudTop.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Gold
        Me.Label7.Location = New System.Drawing.Point(10, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 20)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Top Position on Desktop (pixels)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.txtDescription)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.nudImageSize)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.nudLeft)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.nudTop)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.btnBorderColor)
        Me.Panel2.Controls.Add(Me.btn25Percent)
        Me.Panel2.Controls.Add(Me.btn50Percent)
        Me.Panel2.Controls.Add(Me.btn75Percent)
        Me.Panel2.Controls.Add(Me.btn100Percent)
        Me.Panel2.Controls.Add(Me.nudBorderWidth)
        Me.Panel2.Controls.Add(Me.btn200Percent)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtURLRadarImageFile)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.cbEnabled)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Location = New System.Drawing.Point(4, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(288, 212)
        Me.Panel2.TabIndex = 59
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtDescription.Location = New System.Drawing.Point(68, 8)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(204, 20)
        Me.txtDescription.TabIndex = 63
        Me.txtDescription.Text = ""
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel3.BackColor = System.Drawing.Color.DodgerBlue
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.Location = New System.Drawing.Point(10, 34)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(120, 70)
        Me.Panel3.TabIndex = 59
        '
        'cbEnabled
        '
        Me.cbEnabled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbEnabled.BackColor = System.Drawing.Color.Transparent
        Me.cbEnabled.ForeColor = System.Drawing.Color.Yellow
        Me.cbEnabled.Location = New System.Drawing.Point(28, 184)
        Me.cbEnabled.Name = "cbEnabled"
        Me.cbEnabled.Size = New System.Drawing.Size(242, 20)
        Me.cbEnabled.TabIndex = 60
        Me.cbEnabled.Text = "Display this image selection on the desktop"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(4, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Description"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.RoyalBlue
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(4, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Image Number"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudArrayNumber
        '
        Me.nudArrayNumber.BackColor = System.Drawing.Color.AliceBlue
        Me.nudArrayNumber.Location = New System.Drawing.Point(148, 32)
        Me.nudArrayNumber.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudArrayNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudArrayNumber.Name = "nudArrayNumber"
        Me.nudArrayNumber.Size = New System.Drawing.Size(48, 20)
        Me.nudArrayNumber.TabIndex = 61
        Me.nudArrayNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GlassButton1
        '
        Me.GlassButton1.ClickedStyle.ColorEnd = System.Drawing.Color.Blue
        Me.GlassButton1.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton1.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton1.ClickForeColor = System.Drawing.Color.White
        Me.GlassButton1.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.GlassButton1.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.GlassButton1.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.GlassButton1.DropShadowColor = System.Drawing.Color.Black
        Me.GlassButton1.DropShadowOffsetX = 0.5!
        Me.GlassButton1.DropShadowOffsetY = 0.5!
        Me.GlassButton1.DropShadowStrength = CType(128, Short)
        Me.GlassButton1.DropShadowVisible = True
        Me.GlassButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassButton1.ForeColor = System.Drawing.Color.White
        Me.GlassButton1.Image = Nothing
        Me.GlassButton1.ImageAlign = Nothing
        Me.GlassButton1.ImageIndex = Nothing
        Me.GlassButton1.ImageList = Nothing
        Me.GlassButton1.Location = New System.Drawing.Point(200, 8)
        Me.GlassButton1.MakeImageTransparent = True
        Me.GlassButton1.MouseOverStyle.ColorEnd = System.Drawing.Color.MediumTurquoise
        Me.GlassButton1.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton1.MouseOverStyle.ColorStart = System.Drawing.Color.DarkSlateGray
        Me.GlassButton1.MouseRolloverForeColor = System.Drawing.Color.White
        Me.GlassButton1.Name = "GlassButton1"
        Me.GlassButton1.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.GlassButton1.Size = New System.Drawing.Size(92, 20)
        Me.GlassButton1.TabIndex = 62
        Me.GlassButton1.Text = "Restore"
        Me.GlassButton1.TextAboveHighlight = True
        Me.GlassButton1.UnClickedStyle.ColorEnd = System.Drawing.Color.RoyalBlue
        Me.GlassButton1.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton1.UnClickedStyle.ColorStart = System.Drawing.Color.DarkBlue
        '
        'GlassButton2
        '
        Me.GlassButton2.ClickedStyle.ColorEnd = System.Drawing.Color.Blue
        Me.GlassButton2.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton2.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton2.ClickForeColor = System.Drawing.Color.White
        Me.GlassButton2.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.GlassButton2.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.GlassButton2.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.GlassButton2.DropShadowColor = System.Drawing.Color.Black
        Me.GlassButton2.DropShadowOffsetX = 0.5!
        Me.GlassButton2.DropShadowOffsetY = 0.5!
        Me.GlassButton2.DropShadowStrength = CType(128, Short)
        Me.GlassButton2.DropShadowVisible = True
        Me.GlassButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassButton2.ForeColor = System.Drawing.Color.White
        Me.GlassButton2.Image = Nothing
        Me.GlassButton2.ImageAlign = Nothing
        Me.GlassButton2.ImageIndex = Nothing
        Me.GlassButton2.ImageList = Nothing
        Me.GlassButton2.Location = New System.Drawing.Point(200, 32)
        Me.GlassButton2.MakeImageTransparent = True
        Me.GlassButton2.MouseOverStyle.ColorEnd = System.Drawing.Color.MediumTurquoise
        Me.GlassButton2.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton2.MouseOverStyle.ColorStart = System.Drawing.Color.DarkSlateGray
        Me.GlassButton2.MouseRolloverForeColor = System.Drawing.Color.White
        Me.GlassButton2.Name = "GlassButton2"
        Me.GlassButton2.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.GlassButton2.Size = New System.Drawing.Size(92, 20)
        Me.GlassButton2.TabIndex = 63
        Me.GlassButton2.Text = "Help"
        Me.GlassButton2.TextAboveHighlight = True
        Me.GlassButton2.UnClickedStyle.ColorEnd = System.Drawing.Color.RoyalBlue
        Me.GlassButton2.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton2.UnClickedStyle.ColorStart = System.Drawing.Color.DarkBlue
        '
        'GlassButton3
        '
        Me.GlassButton3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GlassButton3.ClickedStyle.ColorEnd = System.Drawing.Color.Green
        Me.GlassButton3.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton3.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton3.ClickForeColor = System.Drawing.Color.White
        Me.GlassButton3.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.GlassButton3.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.GlassButton3.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.GlassButton3.DropShadowColor = System.Drawing.Color.Black
        Me.GlassButton3.DropShadowOffsetX = 0.75!
        Me.GlassButton3.DropShadowOffsetY = 0.75!
        Me.GlassButton3.DropShadowStrength = CType(128, Short)
        Me.GlassButton3.DropShadowVisible = True
        Me.GlassButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassButton3.ForeColor = System.Drawing.Color.White
        Me.GlassButton3.Image = Nothing
        Me.GlassButton3.ImageAlign = Nothing
        Me.GlassButton3.ImageIndex = Nothing
        Me.GlassButton3.ImageList = Nothing
        Me.GlassButton3.Location = New System.Drawing.Point(24, 276)
        Me.GlassButton3.MakeImageTransparent = True
        Me.GlassButton3.MouseOverStyle.ColorEnd = System.Drawing.Color.MediumSeaGreen
        Me.GlassButton3.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton3.MouseOverStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton3.MouseRolloverForeColor = System.Drawing.Color.White
        Me.GlassButton3.Name = "GlassButton3"
        Me.GlassButton3.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.GlassButton3.Size = New System.Drawing.Size(100, 20)
        Me.GlassButton3.TabIndex = 64
        Me.GlassButton3.Text = "Save Changes"
        Me.GlassButton3.TextAboveHighlight = True
        Me.GlassButton3.UnClickedStyle.ColorEnd = System.Drawing.Color.LimeGreen
        Me.GlassButton3.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton3.UnClickedStyle.ColorStart = System.Drawing.Color.DarkGreen
        '
        'GlassButton4
        '
        Me.GlassButton4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GlassButton4.ClickedStyle.ColorEnd = System.Drawing.Color.Brown
        Me.GlassButton4.ClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton4.ClickedStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton4.ClickForeColor = System.Drawing.Color.White
        Me.GlassButton4.DisabledStyle.ColorEnd = System.Drawing.Color.DimGray
        Me.GlassButton4.DisabledStyle.ColorHighlight = System.Drawing.SystemColors.InactiveCaptionText
        Me.GlassButton4.DisabledStyle.ColorStart = System.Drawing.Color.DimGray
        Me.GlassButton4.DropShadowColor = System.Drawing.Color.Black
        Me.GlassButton4.DropShadowOffsetX = 0.5!
        Me.GlassButton4.DropShadowOffsetY = 0.5!
        Me.GlassButton4.DropShadowStrength = CType(128, Short)
        Me.GlassButton4.DropShadowVisible = True
        Me.GlassButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassButton4.ForeColor = System.Drawing.Color.White
        Me.GlassButton4.Image = Nothing
        Me.GlassButton4.ImageAlign = Nothing
        Me.GlassButton4.ImageIndex = Nothing
        Me.GlassButton4.ImageList = Nothing
        Me.GlassButton4.Location = New System.Drawing.Point(172, 276)
        Me.GlassButton4.MakeImageTransparent = True
        Me.GlassButton4.MouseOverStyle.ColorEnd = System.Drawing.Color.Red
        Me.GlassButton4.MouseOverStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton4.MouseOverStyle.ColorStart = System.Drawing.Color.Black
        Me.GlassButton4.MouseRolloverForeColor = System.Drawing.Color.White
        Me.GlassButton4.Name = "GlassButton4"
        Me.GlassButton4.Shape = DesktopRadar.ButtonShape.Rectangular
        Me.GlassButton4.Size = New System.Drawing.Size(100, 20)
        Me.GlassButton4.TabIndex = 65
        Me.GlassButton4.Text = "Cancel Changes"
        Me.GlassButton4.TextAboveHighlight = True
        Me.GlassButton4.UnClickedStyle.ColorEnd = System.Drawing.Color.Tomato
        Me.GlassButton4.UnClickedStyle.ColorHighlight = System.Drawing.Color.Gainsboro
        Me.GlassButton4.UnClickedStyle.ColorStart = System.Drawing.Color.Maroon
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmOptions
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DodgerBlue
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(298, 300)
        Me.ControlBox = False
        Me.Controls.Add(Me.GlassButton4)
        Me.Controls.Add(Me.GlassButton2)
        Me.Controls.Add(Me.GlassButton1)
        Me.Controls.Add(Me.nudArrayNumber)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.nudRefreshInterval)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GlassButton3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.Text = "Desktop Radar Options V1.1.1"
        Me.TopMost = True
        CType(Me.nudRefreshInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBorderWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudImageSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.nudArrayNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
