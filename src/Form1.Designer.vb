<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbxWSNames = New System.Windows.Forms.ComboBox()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.btnWSCall = New System.Windows.Forms.Button()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbxWSMethods = New System.Windows.Forms.ComboBox()
        Me.tableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpRequest = New System.Windows.Forms.GroupBox()
        Me.txtWSParam = New System.Windows.Forms.TextBox()
        Me.grpResponse = New System.Windows.Forms.GroupBox()
        Me.txtWSResult = New System.Windows.Forms.TextBox()
        Me.panel1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.tableLayoutPanel2.SuspendLayout()
        Me.tableLayoutPanel1.SuspendLayout()
        Me.grpRequest.SuspendLayout()
        Me.grpResponse.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxWSNames
        '
        Me.cbxWSNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWSNames.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxWSNames.FormattingEnabled = True
        Me.cbxWSNames.Location = New System.Drawing.Point(3, 18)
        Me.cbxWSNames.Name = "cbxWSNames"
        Me.cbxWSNames.Size = New System.Drawing.Size(286, 21)
        Me.cbxWSNames.TabIndex = 0
        '
        'panel1
        '
        Me.panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panel1.Controls.Add(Me.btnWSCall)
        Me.panel1.Controls.Add(Me.groupBox1)
        Me.panel1.Controls.Add(Me.groupBox2)
        Me.panel1.Location = New System.Drawing.Point(80, 6)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(723, 44)
        Me.panel1.TabIndex = 1000
        '
        'btnWSCall
        '
        Me.btnWSCall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnWSCall.Location = New System.Drawing.Point(599, 6)
        Me.btnWSCall.Name = "btnWSCall"
        Me.btnWSCall.Size = New System.Drawing.Size(120, 38)
        Me.btnWSCall.TabIndex = 3
        Me.btnWSCall.Text = "Call Method"
        Me.btnWSCall.UseVisualStyleBackColor = True
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.groupBox1.Controls.Add(Me.cbxWSNames)
        Me.groupBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.groupBox1.Location = New System.Drawing.Point(4, 2)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.groupBox1.Size = New System.Drawing.Size(292, 42)
        Me.groupBox1.TabIndex = 0
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Web Service"
        '
        'groupBox2
        '
        Me.groupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.groupBox2.Controls.Add(Me.cbxWSMethods)
        Me.groupBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.groupBox2.Location = New System.Drawing.Point(303, 2)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.groupBox2.Size = New System.Drawing.Size(288, 42)
        Me.groupBox2.TabIndex = 1
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Method"
        '
        'cbxWSMethods
        '
        Me.cbxWSMethods.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxWSMethods.FormattingEnabled = True
        Me.cbxWSMethods.Location = New System.Drawing.Point(3, 18)
        Me.cbxWSMethods.Name = "cbxWSMethods"
        Me.cbxWSMethods.Size = New System.Drawing.Size(282, 21)
        Me.cbxWSMethods.TabIndex = 1
        '
        'tableLayoutPanel2
        '
        Me.tableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tableLayoutPanel2.ColumnCount = 1
        Me.tableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tableLayoutPanel2.Controls.Add(Me.panel1, 0, 0)
        Me.tableLayoutPanel2.Location = New System.Drawing.Point(4, 32)
        Me.tableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.tableLayoutPanel2.Name = "tableLayoutPanel2"
        Me.tableLayoutPanel2.RowCount = 1
        Me.tableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tableLayoutPanel2.Size = New System.Drawing.Size(883, 56)
        Me.tableLayoutPanel2.TabIndex = 3
        '
        'tableLayoutPanel1
        '
        Me.tableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableLayoutPanel1.ColumnCount = 2
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLayoutPanel1.Controls.Add(Me.grpRequest, 0, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.grpResponse, 1, 0)
        Me.tableLayoutPanel1.Location = New System.Drawing.Point(4, 92)
        Me.tableLayoutPanel1.Name = "tableLayoutPanel1"
        Me.tableLayoutPanel1.RowCount = 1
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLayoutPanel1.Size = New System.Drawing.Size(883, 565)
        Me.tableLayoutPanel1.TabIndex = 4
        '
        'grpRequest
        '
        Me.grpRequest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRequest.BackColor = System.Drawing.Color.Transparent
        Me.grpRequest.Controls.Add(Me.txtWSParam)
        Me.grpRequest.Location = New System.Drawing.Point(0, 0)
        Me.grpRequest.Margin = New System.Windows.Forms.Padding(0)
        Me.grpRequest.Name = "grpRequest"
        Me.grpRequest.Padding = New System.Windows.Forms.Padding(0)
        Me.grpRequest.Size = New System.Drawing.Size(441, 565)
        Me.grpRequest.TabIndex = 2
        Me.grpRequest.TabStop = False
        Me.grpRequest.Text = "Request"
        '
        'txtWSParam
        '
        Me.txtWSParam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWSParam.Location = New System.Drawing.Point(3, 16)
        Me.txtWSParam.Multiline = True
        Me.txtWSParam.Name = "txtWSParam"
        Me.txtWSParam.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtWSParam.Size = New System.Drawing.Size(435, 546)
        Me.txtWSParam.TabIndex = 2
        Me.txtWSParam.WordWrap = False
        '
        'grpResponse
        '
        Me.grpResponse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResponse.BackColor = System.Drawing.Color.Transparent
        Me.grpResponse.Controls.Add(Me.txtWSResult)
        Me.grpResponse.Location = New System.Drawing.Point(441, 0)
        Me.grpResponse.Margin = New System.Windows.Forms.Padding(0)
        Me.grpResponse.Name = "grpResponse"
        Me.grpResponse.Padding = New System.Windows.Forms.Padding(0)
        Me.grpResponse.Size = New System.Drawing.Size(442, 565)
        Me.grpResponse.TabIndex = 5557
        Me.grpResponse.TabStop = False
        Me.grpResponse.Text = "Response"
        '
        'txtWSResult
        '
        Me.txtWSResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWSResult.Location = New System.Drawing.Point(3, 16)
        Me.txtWSResult.Multiline = True
        Me.txtWSResult.Name = "txtWSResult"
        Me.txtWSResult.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtWSResult.Size = New System.Drawing.Size(432, 546)
        Me.txtWSResult.TabIndex = 4
        Me.txtWSResult.WordWrap = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 688)
        Me.Controls.Add(Me.tableLayoutPanel2)
        Me.Controls.Add(Me.tableLayoutPanel1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.panel1.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.tableLayoutPanel2.ResumeLayout(False)
        Me.tableLayoutPanel1.ResumeLayout(False)
        Me.grpRequest.ResumeLayout(False)
        Me.grpRequest.PerformLayout()
        Me.grpResponse.ResumeLayout(False)
        Me.grpResponse.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cbxWSNames As ComboBox
    Private WithEvents panel1 As Panel
    Private WithEvents btnWSCall As Button
    Private WithEvents groupBox1 As GroupBox
    Private WithEvents groupBox2 As GroupBox
    Private WithEvents cbxWSMethods As ComboBox
    Private WithEvents tableLayoutPanel2 As TableLayoutPanel
    Private WithEvents tableLayoutPanel1 As TableLayoutPanel
    Private WithEvents grpRequest As GroupBox
    Private WithEvents txtWSParam As TextBox
    Private WithEvents grpResponse As GroupBox
    Private WithEvents txtWSResult As TextBox
End Class
