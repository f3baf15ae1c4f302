<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElzedDemoMain
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents TestExpression As System.Windows.Forms.ComboBox
    Public WithEvents SpeedTest As System.Windows.Forms.Button
    Public WithEvents APITest As System.Windows.Forms.Button
    Public WithEvents AllowComplex As System.Windows.Forms.CheckBox
    Public WithEvents Copy As System.Windows.Forms.Button
    Public WithEvents Clear As System.Windows.Forms.Button
    Public WithEvents AngleUnit As System.Windows.Forms.ComboBox
    Public WithEvents CoordFormat As System.Windows.Forms.ComboBox
    Public WithEvents OutputBase As System.Windows.Forms.ComboBox
    Public WithEvents Evaluate As System.Windows.Forms.Button
    Public WithEvents ExpBox As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents MIPSRange As System.Windows.Forms.Label
    Public WithEvents LowMIPS As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents AvrMIPS As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents HighMIPS As System.Windows.Forms.Label
    Public WithEvents MIPS As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents BoolResult As System.Windows.Forms.Label
    Public WithEvents StrResult As System.Windows.Forms.Label
    Public WithEvents NumResult As System.Windows.Forms.Label
    Public WithEvents ErrMsgBox As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Copy = New System.Windows.Forms.Button
        Me.Clear = New System.Windows.Forms.Button
        Me.Evaluate = New System.Windows.Forms.Button
        Me.ExpBox = New System.Windows.Forms.TextBox
        Me.BoolResult = New System.Windows.Forms.Label
        Me.StrResult = New System.Windows.Forms.Label
        Me.NumResult = New System.Windows.Forms.Label
        Me.TestExpression = New System.Windows.Forms.ComboBox
        Me.SpeedTest = New System.Windows.Forms.Button
        Me.APITest = New System.Windows.Forms.Button
        Me.AllowComplex = New System.Windows.Forms.CheckBox
        Me.AngleUnit = New System.Windows.Forms.ComboBox
        Me.CoordFormat = New System.Windows.Forms.ComboBox
        Me.OutputBase = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.MIPSRange = New System.Windows.Forms.Label
        Me.LowMIPS = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.AvrMIPS = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.HighMIPS = New System.Windows.Forms.Label
        Me.MIPS = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ErrMsgBox = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Copy
        '
        Me.Copy.BackColor = System.Drawing.SystemColors.Control
        Me.Copy.Cursor = System.Windows.Forms.Cursors.Default
        Me.Copy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Copy.Location = New System.Drawing.Point(275, 57)
        Me.Copy.Name = "Copy"
        Me.Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Copy.Size = New System.Drawing.Size(112, 24)
        Me.Copy.TabIndex = 12
        Me.Copy.Text = "<<    Copy    <<"
        Me.ToolTip1.SetToolTip(Me.Copy, "Copy the results back into the expression box")
        Me.Copy.UseVisualStyleBackColor = False
        '
        'Clear
        '
        Me.Clear.BackColor = System.Drawing.SystemColors.Control
        Me.Clear.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Clear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clear.Location = New System.Drawing.Point(275, 92)
        Me.Clear.Name = "Clear"
        Me.Clear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clear.Size = New System.Drawing.Size(112, 24)
        Me.Clear.TabIndex = 11
        Me.Clear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Clear, "Clear expression and results boxes")
        Me.Clear.UseVisualStyleBackColor = False
        '
        'Evaluate
        '
        Me.Evaluate.BackColor = System.Drawing.SystemColors.Control
        Me.Evaluate.Cursor = System.Windows.Forms.Cursors.Default
        Me.Evaluate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Evaluate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Evaluate.Location = New System.Drawing.Point(275, 29)
        Me.Evaluate.Name = "Evaluate"
        Me.Evaluate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Evaluate.Size = New System.Drawing.Size(112, 24)
        Me.Evaluate.TabIndex = 1
        Me.Evaluate.Text = ">> Evaluate  >>"
        Me.ToolTip1.SetToolTip(Me.Evaluate, "Click to evaluate the expression at the left")
        Me.Evaluate.UseVisualStyleBackColor = False
        '
        'ExpBox
        '
        Me.ExpBox.AcceptsReturn = True
        Me.ExpBox.BackColor = System.Drawing.SystemColors.Window
        Me.ExpBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExpBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ExpBox.Location = New System.Drawing.Point(11, 26)
        Me.ExpBox.MaxLength = 0
        Me.ExpBox.Multiline = True
        Me.ExpBox.Name = "ExpBox"
        Me.ExpBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExpBox.Size = New System.Drawing.Size(254, 75)
        Me.ExpBox.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ExpBox, "Key in an expression here")
        '
        'BoolResult
        '
        Me.BoolResult.BackColor = System.Drawing.SystemColors.Control
        Me.BoolResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BoolResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.BoolResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoolResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BoolResult.Location = New System.Drawing.Point(402, 104)
        Me.BoolResult.Name = "BoolResult"
        Me.BoolResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BoolResult.Size = New System.Drawing.Size(162, 21)
        Me.BoolResult.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.BoolResult, "Boolean results")
        '
        'StrResult
        '
        Me.StrResult.BackColor = System.Drawing.SystemColors.Control
        Me.StrResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StrResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.StrResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StrResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StrResult.Location = New System.Drawing.Point(402, 53)
        Me.StrResult.Name = "StrResult"
        Me.StrResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StrResult.Size = New System.Drawing.Size(162, 47)
        Me.StrResult.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.StrResult, "String results")
        '
        'NumResult
        '
        Me.NumResult.BackColor = System.Drawing.SystemColors.Control
        Me.NumResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NumResult.Location = New System.Drawing.Point(402, 27)
        Me.NumResult.Name = "NumResult"
        Me.NumResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumResult.Size = New System.Drawing.Size(162, 21)
        Me.NumResult.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.NumResult, "Numeric results")
        '
        'TestExpression
        '
        Me.TestExpression.BackColor = System.Drawing.SystemColors.Window
        Me.TestExpression.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestExpression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TestExpression.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestExpression.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TestExpression.Items.AddRange(New Object() {"x*2 + y*2", "sin( x ) + sin( y )", "x^2+y^2", "abs( sin( sqrt( x^2 + y^2 )) * 255 )", "abs( sin( sqrt( x*x + y*y )) * 255 )", "( x^2 ) + ( 5*x ) - 10"})
        Me.TestExpression.Location = New System.Drawing.Point(124, 195)
        Me.TestExpression.Name = "TestExpression"
        Me.TestExpression.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TestExpression.Size = New System.Drawing.Size(186, 22)
        Me.TestExpression.TabIndex = 24
        '
        'SpeedTest
        '
        Me.SpeedTest.BackColor = System.Drawing.SystemColors.Control
        Me.SpeedTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.SpeedTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpeedTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SpeedTest.Location = New System.Drawing.Point(17, 193)
        Me.SpeedTest.Name = "SpeedTest"
        Me.SpeedTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SpeedTest.Size = New System.Drawing.Size(89, 26)
        Me.SpeedTest.TabIndex = 22
        Me.SpeedTest.Text = "Speed Test"
        Me.SpeedTest.UseVisualStyleBackColor = False
        '
        'APITest
        '
        Me.APITest.BackColor = System.Drawing.SystemColors.Control
        Me.APITest.Cursor = System.Windows.Forms.Cursors.Default
        Me.APITest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.APITest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.APITest.Location = New System.Drawing.Point(17, 144)
        Me.APITest.Name = "APITest"
        Me.APITest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.APITest.Size = New System.Drawing.Size(89, 26)
        Me.APITest.TabIndex = 21
        Me.APITest.Text = "API Test"
        Me.APITest.UseVisualStyleBackColor = False
        '
        'AllowComplex
        '
        Me.AllowComplex.BackColor = System.Drawing.SystemColors.Control
        Me.AllowComplex.Cursor = System.Windows.Forms.Cursors.Default
        Me.AllowComplex.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllowComplex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AllowComplex.Location = New System.Drawing.Point(466, 143)
        Me.AllowComplex.Name = "AllowComplex"
        Me.AllowComplex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AllowComplex.Size = New System.Drawing.Size(159, 20)
        Me.AllowComplex.TabIndex = 13
        Me.AllowComplex.Text = "Allow Complex Results"
        Me.AllowComplex.UseVisualStyleBackColor = False
        '
        'AngleUnit
        '
        Me.AngleUnit.BackColor = System.Drawing.SystemColors.Window
        Me.AngleUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.AngleUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AngleUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AngleUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AngleUnit.Items.AddRange(New Object() {"Degrees", "Radians", "Grads"})
        Me.AngleUnit.Location = New System.Drawing.Point(466, 218)
        Me.AngleUnit.Name = "AngleUnit"
        Me.AngleUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AngleUnit.Size = New System.Drawing.Size(134, 22)
        Me.AngleUnit.TabIndex = 10
        '
        'CoordFormat
        '
        Me.CoordFormat.BackColor = System.Drawing.SystemColors.Window
        Me.CoordFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CoordFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CoordFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CoordFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CoordFormat.Items.AddRange(New Object() {"Polar", "Rectangular"})
        Me.CoordFormat.Location = New System.Drawing.Point(466, 192)
        Me.CoordFormat.Name = "CoordFormat"
        Me.CoordFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CoordFormat.Size = New System.Drawing.Size(134, 22)
        Me.CoordFormat.TabIndex = 4
        '
        'OutputBase
        '
        Me.OutputBase.BackColor = System.Drawing.SystemColors.Window
        Me.OutputBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.OutputBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OutputBase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutputBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OutputBase.Items.AddRange(New Object() {"Binary", "Octal", "Decimal", "Duodecimal", "Hexadecimal"})
        Me.OutputBase.Location = New System.Drawing.Point(466, 165)
        Me.OutputBase.Name = "OutputBase"
        Me.OutputBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OutputBase.Size = New System.Drawing.Size(134, 22)
        Me.OutputBase.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(267, 309)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(43, 17)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Range"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MIPSRange
        '
        Me.MIPSRange.BackColor = System.Drawing.SystemColors.Control
        Me.MIPSRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MIPSRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.MIPSRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MIPSRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MIPSRange.Location = New System.Drawing.Point(321, 306)
        Me.MIPSRange.Name = "MIPSRange"
        Me.MIPSRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MIPSRange.Size = New System.Drawing.Size(163, 22)
        Me.MIPSRange.TabIndex = 32
        Me.MIPSRange.Text = "MIPS Range"
        '
        'LowMIPS
        '
        Me.LowMIPS.BackColor = System.Drawing.SystemColors.Control
        Me.LowMIPS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LowMIPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LowMIPS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowMIPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LowMIPS.Location = New System.Drawing.Point(74, 340)
        Me.LowMIPS.Name = "LowMIPS"
        Me.LowMIPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LowMIPS.Size = New System.Drawing.Size(163, 22)
        Me.LowMIPS.TabIndex = 31
        Me.LowMIPS.Text = "Low MIPS"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(29, 343)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(34, 17)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Low"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AvrMIPS
        '
        Me.AvrMIPS.BackColor = System.Drawing.SystemColors.Control
        Me.AvrMIPS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AvrMIPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvrMIPS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvrMIPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvrMIPS.Location = New System.Drawing.Point(74, 305)
        Me.AvrMIPS.Name = "AvrMIPS"
        Me.AvrMIPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvrMIPS.Size = New System.Drawing.Size(163, 22)
        Me.AvrMIPS.TabIndex = 29
        Me.AvrMIPS.Text = "Average MIPS"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(20, 308)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(43, 17)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Average"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(29, 273)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(34, 17)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "High"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(21, 234)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(32, 18)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Last"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HighMIPS
        '
        Me.HighMIPS.BackColor = System.Drawing.SystemColors.Control
        Me.HighMIPS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HighMIPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.HighMIPS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighMIPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HighMIPS.Location = New System.Drawing.Point(74, 270)
        Me.HighMIPS.Name = "HighMIPS"
        Me.HighMIPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HighMIPS.Size = New System.Drawing.Size(163, 22)
        Me.HighMIPS.TabIndex = 25
        Me.HighMIPS.Text = "High MIPS"
        '
        'MIPS
        '
        Me.MIPS.BackColor = System.Drawing.SystemColors.Control
        Me.MIPS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MIPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.MIPS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MIPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MIPS.Location = New System.Drawing.Point(64, 232)
        Me.MIPS.Name = "MIPS"
        Me.MIPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MIPS.Size = New System.Drawing.Size(163, 22)
        Me.MIPS.TabIndex = 23
        Me.MIPS.Text = "MIPS"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(374, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(59, 17)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Options"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(390, 222)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(70, 17)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Angle Units"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(351, 196)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(108, 17)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Coordinate Format"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(387, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(72, 17)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Number Base"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(571, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "as Boolean"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(571, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "as String"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(571, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "as Number"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(463, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(101, 14)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Results"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ErrMsgBox
        '
        Me.ErrMsgBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ErrMsgBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ErrMsgBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrMsgBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrMsgBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ErrMsgBox.Location = New System.Drawing.Point(11, 106)
        Me.ErrMsgBox.Name = "ErrMsgBox"
        Me.ErrMsgBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ErrMsgBox.Size = New System.Drawing.Size(253, 21)
        Me.ErrMsgBox.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(209, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Expression"
        '
        'ElzedDemoMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(651, 423)
        Me.Controls.Add(Me.TestExpression)
        Me.Controls.Add(Me.SpeedTest)
        Me.Controls.Add(Me.APITest)
        Me.Controls.Add(Me.AllowComplex)
        Me.Controls.Add(Me.Copy)
        Me.Controls.Add(Me.Clear)
        Me.Controls.Add(Me.AngleUnit)
        Me.Controls.Add(Me.CoordFormat)
        Me.Controls.Add(Me.OutputBase)
        Me.Controls.Add(Me.Evaluate)
        Me.Controls.Add(Me.ExpBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.MIPSRange)
        Me.Controls.Add(Me.LowMIPS)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.AvrMIPS)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.HighMIPS)
        Me.Controls.Add(Me.MIPS)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BoolResult)
        Me.Controls.Add(Me.StrResult)
        Me.Controls.Add(Me.NumResult)
        Me.Controls.Add(Me.ErrMsgBox)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ElzedDemoMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Elzed Demo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
