<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Me.cbxWSMethods = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnWSCall = New System.Windows.Forms.Button()
        Me.btnCreateCase = New System.Windows.Forms.Button()
        Me.btnGetCaseParties = New System.Windows.Forms.Button()
        Me.btnGetCaseSubmission = New System.Windows.Forms.Button()
        Me.btnSubmitDocInSubmissionTask = New System.Windows.Forms.Button()
        Me.btnGetDecisionList = New System.Windows.Forms.Button()
        Me.btnGetProcessList = New System.Windows.Forms.Button()
        Me.btnGetDocument = New System.Windows.Forms.Button()
        Me.btnCalcMotionFee = New System.Windows.Forms.Button()
        Me.btnCalcOpenCaseFee = New System.Windows.Forms.Button()
        Me.btnCreateNewMotion = New System.Windows.Forms.Button()
        Me.btnGetOptionalSubmissions = New System.Windows.Forms.Button()
        Me.btnCreateOptionalSubmissions = New System.Windows.Forms.Button()
        Me.btnGetPleasList = New System.Windows.Forms.Button()
        Me.btnGetPartiesPool = New System.Windows.Forms.Button()
        Me.btnSubmitPowerOfAttorney = New System.Windows.Forms.Button()
        Me.btnCreatePowerOfAttorneyForBatch = New System.Windows.Forms.Button()
        Me.btnGetSystemTable = New System.Windows.Forms.Button()
        Me.txtWSParam = New System.Windows.Forms.TextBox()
        Me.txtWSResult = New System.Windows.Forms.TextBox()
        Me.btnZalvinexTables = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbxWSNames
        '
        Me.cbxWSNames.FormattingEnabled = True
        Me.cbxWSNames.Location = New System.Drawing.Point(812, 121)
        Me.cbxWSNames.Name = "cbxWSNames"
        Me.cbxWSNames.Size = New System.Drawing.Size(48, 21)
        Me.cbxWSNames.TabIndex = 0
        '
        'cbxWSMethods
        '
        Me.cbxWSMethods.FormattingEnabled = True
        Me.cbxWSMethods.Location = New System.Drawing.Point(866, 121)
        Me.cbxWSMethods.Name = "cbxWSMethods"
        Me.cbxWSMethods.Size = New System.Drawing.Size(44, 21)
        Me.cbxWSMethods.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Web Service"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Request"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(487, 187)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Response"
        '
        'btnWSCall
        '
        Me.btnWSCall.Location = New System.Drawing.Point(775, 150)
        Me.btnWSCall.Name = "btnWSCall"
        Me.btnWSCall.Size = New System.Drawing.Size(135, 23)
        Me.btnWSCall.TabIndex = 8
        Me.btnWSCall.Text = "Call Method"
        Me.btnWSCall.UseVisualStyleBackColor = True
        '
        'btnCreateCase
        '
        Me.btnCreateCase.Location = New System.Drawing.Point(15, 34)
        Me.btnCreateCase.Name = "btnCreateCase"
        Me.btnCreateCase.Size = New System.Drawing.Size(220, 23)
        Me.btnCreateCase.TabIndex = 9
        Me.btnCreateCase.Text = "CreateCase"
        Me.btnCreateCase.UseVisualStyleBackColor = True
        '
        'btnGetCaseParties
        '
        Me.btnGetCaseParties.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetCaseParties.Location = New System.Drawing.Point(15, 63)
        Me.btnGetCaseParties.Name = "btnGetCaseParties"
        Me.btnGetCaseParties.Size = New System.Drawing.Size(220, 23)
        Me.btnGetCaseParties.TabIndex = 10
        Me.btnGetCaseParties.Text = "GetCaseParties"
        Me.btnGetCaseParties.UseVisualStyleBackColor = True
        '
        'btnGetCaseSubmission
        '
        Me.btnGetCaseSubmission.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetCaseSubmission.Location = New System.Drawing.Point(16, 92)
        Me.btnGetCaseSubmission.Name = "btnGetCaseSubmission"
        Me.btnGetCaseSubmission.Size = New System.Drawing.Size(220, 23)
        Me.btnGetCaseSubmission.TabIndex = 11
        Me.btnGetCaseSubmission.Text = "GetCaseSubmission"
        Me.btnGetCaseSubmission.UseVisualStyleBackColor = True
        '
        'btnSubmitDocInSubmissionTask
        '
        Me.btnSubmitDocInSubmissionTask.Location = New System.Drawing.Point(16, 121)
        Me.btnSubmitDocInSubmissionTask.Name = "btnSubmitDocInSubmissionTask"
        Me.btnSubmitDocInSubmissionTask.Size = New System.Drawing.Size(220, 23)
        Me.btnSubmitDocInSubmissionTask.TabIndex = 12
        Me.btnSubmitDocInSubmissionTask.Text = "SubmitDocInSubmissionTask """""
        Me.btnSubmitDocInSubmissionTask.UseVisualStyleBackColor = True
        '
        'btnGetDecisionList
        '
        Me.btnGetDecisionList.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetDecisionList.Location = New System.Drawing.Point(16, 150)
        Me.btnGetDecisionList.Name = "btnGetDecisionList"
        Me.btnGetDecisionList.Size = New System.Drawing.Size(220, 23)
        Me.btnGetDecisionList.TabIndex = 13
        Me.btnGetDecisionList.Text = "GetDecisionList"
        Me.btnGetDecisionList.UseVisualStyleBackColor = True
        '
        'btnGetProcessList
        '
        Me.btnGetProcessList.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetProcessList.Location = New System.Drawing.Point(238, 34)
        Me.btnGetProcessList.Name = "btnGetProcessList"
        Me.btnGetProcessList.Size = New System.Drawing.Size(220, 23)
        Me.btnGetProcessList.TabIndex = 14
        Me.btnGetProcessList.Text = "GetProcessList"
        Me.btnGetProcessList.UseVisualStyleBackColor = True
        '
        'btnGetDocument
        '
        Me.btnGetDocument.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetDocument.Location = New System.Drawing.Point(238, 63)
        Me.btnGetDocument.Name = "btnGetDocument"
        Me.btnGetDocument.Size = New System.Drawing.Size(220, 23)
        Me.btnGetDocument.TabIndex = 15
        Me.btnGetDocument.Text = "GetDocument"
        Me.btnGetDocument.UseVisualStyleBackColor = True
        '
        'btnCalcMotionFee
        '
        Me.btnCalcMotionFee.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnCalcMotionFee.Location = New System.Drawing.Point(238, 92)
        Me.btnCalcMotionFee.Name = "btnCalcMotionFee"
        Me.btnCalcMotionFee.Size = New System.Drawing.Size(220, 23)
        Me.btnCalcMotionFee.TabIndex = 16
        Me.btnCalcMotionFee.Text = "CalcMotionFee"
        Me.btnCalcMotionFee.UseVisualStyleBackColor = True
        '
        'btnCalcOpenCaseFee
        '
        Me.btnCalcOpenCaseFee.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnCalcOpenCaseFee.Location = New System.Drawing.Point(238, 121)
        Me.btnCalcOpenCaseFee.Name = "btnCalcOpenCaseFee"
        Me.btnCalcOpenCaseFee.Size = New System.Drawing.Size(220, 23)
        Me.btnCalcOpenCaseFee.TabIndex = 17
        Me.btnCalcOpenCaseFee.Text = "CalcOpenCaseFee"
        Me.btnCalcOpenCaseFee.UseVisualStyleBackColor = True
        '
        'btnCreateNewMotion
        '
        Me.btnCreateNewMotion.Location = New System.Drawing.Point(238, 150)
        Me.btnCreateNewMotion.Name = "btnCreateNewMotion"
        Me.btnCreateNewMotion.Size = New System.Drawing.Size(220, 23)
        Me.btnCreateNewMotion.TabIndex = 18
        Me.btnCreateNewMotion.Text = "CreateNewMotion"
        Me.btnCreateNewMotion.UseVisualStyleBackColor = True
        '
        'btnGetOptionalSubmissions
        '
        Me.btnGetOptionalSubmissions.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetOptionalSubmissions.Location = New System.Drawing.Point(464, 34)
        Me.btnGetOptionalSubmissions.Name = "btnGetOptionalSubmissions"
        Me.btnGetOptionalSubmissions.Size = New System.Drawing.Size(220, 23)
        Me.btnGetOptionalSubmissions.TabIndex = 19
        Me.btnGetOptionalSubmissions.Text = "GetOptionalSubmissions"
        Me.btnGetOptionalSubmissions.UseVisualStyleBackColor = True
        '
        'btnCreateOptionalSubmissions
        '
        Me.btnCreateOptionalSubmissions.Location = New System.Drawing.Point(464, 63)
        Me.btnCreateOptionalSubmissions.Name = "btnCreateOptionalSubmissions"
        Me.btnCreateOptionalSubmissions.Size = New System.Drawing.Size(220, 23)
        Me.btnCreateOptionalSubmissions.TabIndex = 20
        Me.btnCreateOptionalSubmissions.Text = "CreateOptionalSubmissions"
        Me.btnCreateOptionalSubmissions.UseVisualStyleBackColor = True
        '
        'btnGetPleasList
        '
        Me.btnGetPleasList.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetPleasList.Location = New System.Drawing.Point(464, 92)
        Me.btnGetPleasList.Name = "btnGetPleasList"
        Me.btnGetPleasList.Size = New System.Drawing.Size(220, 23)
        Me.btnGetPleasList.TabIndex = 21
        Me.btnGetPleasList.Text = "GetPleasList"
        Me.btnGetPleasList.UseVisualStyleBackColor = True
        '
        'btnGetPartiesPool
        '
        Me.btnGetPartiesPool.Location = New System.Drawing.Point(464, 121)
        Me.btnGetPartiesPool.Name = "btnGetPartiesPool"
        Me.btnGetPartiesPool.Size = New System.Drawing.Size(220, 23)
        Me.btnGetPartiesPool.TabIndex = 22
        Me.btnGetPartiesPool.Text = "GetPartiesPool"
        Me.btnGetPartiesPool.UseVisualStyleBackColor = True
        '
        'btnSubmitPowerOfAttorney
        '
        Me.btnSubmitPowerOfAttorney.Location = New System.Drawing.Point(464, 150)
        Me.btnSubmitPowerOfAttorney.Name = "btnSubmitPowerOfAttorney"
        Me.btnSubmitPowerOfAttorney.Size = New System.Drawing.Size(220, 23)
        Me.btnSubmitPowerOfAttorney.TabIndex = 23
        Me.btnSubmitPowerOfAttorney.Text = "SubmitPowerOfAttorney """""
        Me.btnSubmitPowerOfAttorney.UseVisualStyleBackColor = True
        '
        'btnCreatePowerOfAttorneyForBatch
        '
        Me.btnCreatePowerOfAttorneyForBatch.Location = New System.Drawing.Point(690, 32)
        Me.btnCreatePowerOfAttorneyForBatch.Name = "btnCreatePowerOfAttorneyForBatch"
        Me.btnCreatePowerOfAttorneyForBatch.Size = New System.Drawing.Size(220, 23)
        Me.btnCreatePowerOfAttorneyForBatch.TabIndex = 24
        Me.btnCreatePowerOfAttorneyForBatch.Text = "CreatePowerOfAttorneyForBatch """""
        Me.btnCreatePowerOfAttorneyForBatch.UseVisualStyleBackColor = True
        '
        'btnGetSystemTable
        '
        Me.btnGetSystemTable.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnGetSystemTable.Location = New System.Drawing.Point(690, 63)
        Me.btnGetSystemTable.Name = "btnGetSystemTable"
        Me.btnGetSystemTable.Size = New System.Drawing.Size(220, 23)
        Me.btnGetSystemTable.TabIndex = 25
        Me.btnGetSystemTable.Text = "GetSystemTable"
        Me.btnGetSystemTable.UseVisualStyleBackColor = True
        '
        'txtWSParam
        '
        Me.txtWSParam.Location = New System.Drawing.Point(17, 209)
        Me.txtWSParam.Multiline = True
        Me.txtWSParam.Name = "txtWSParam"
        Me.txtWSParam.Size = New System.Drawing.Size(459, 350)
        Me.txtWSParam.TabIndex = 26
        '
        'txtWSResult
        '
        Me.txtWSResult.Location = New System.Drawing.Point(487, 211)
        Me.txtWSResult.Multiline = True
        Me.txtWSResult.Name = "txtWSResult"
        Me.txtWSResult.Size = New System.Drawing.Size(473, 347)
        Me.txtWSResult.TabIndex = 27
        '
        'btnZalvinexTables
        '
        Me.btnZalvinexTables.Location = New System.Drawing.Point(710, 104)
        Me.btnZalvinexTables.Name = "btnZalvinexTables"
        Me.btnZalvinexTables.Size = New System.Drawing.Size(96, 37)
        Me.btnZalvinexTables.TabIndex = 28
        Me.btnZalvinexTables.Text = "ZalvinexTables"
        Me.btnZalvinexTables.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(105, 180)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 19)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "GetSittingsByCaseID"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(987, 572)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnZalvinexTables)
        Me.Controls.Add(Me.txtWSResult)
        Me.Controls.Add(Me.txtWSParam)
        Me.Controls.Add(Me.btnGetSystemTable)
        Me.Controls.Add(Me.btnCreatePowerOfAttorneyForBatch)
        Me.Controls.Add(Me.btnSubmitPowerOfAttorney)
        Me.Controls.Add(Me.btnGetPartiesPool)
        Me.Controls.Add(Me.btnGetPleasList)
        Me.Controls.Add(Me.btnCreateOptionalSubmissions)
        Me.Controls.Add(Me.btnGetOptionalSubmissions)
        Me.Controls.Add(Me.btnCreateNewMotion)
        Me.Controls.Add(Me.btnCalcOpenCaseFee)
        Me.Controls.Add(Me.btnCalcMotionFee)
        Me.Controls.Add(Me.btnGetDocument)
        Me.Controls.Add(Me.btnGetProcessList)
        Me.Controls.Add(Me.btnGetDecisionList)
        Me.Controls.Add(Me.btnSubmitDocInSubmissionTask)
        Me.Controls.Add(Me.btnGetCaseSubmission)
        Me.Controls.Add(Me.btnGetCaseParties)
        Me.Controls.Add(Me.btnCreateCase)
        Me.Controls.Add(Me.btnWSCall)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxWSMethods)
        Me.Controls.Add(Me.cbxWSNames)
        Me.Name = "Form3"
        Me.Text = "Form3"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxWSNames As ComboBox
    Friend WithEvents cbxWSMethods As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnWSCall As Button
    Friend WithEvents btnCreateCase As Button
    Friend WithEvents btnGetCaseParties As Button
    Friend WithEvents btnGetCaseSubmission As Button
    Friend WithEvents btnSubmitDocInSubmissionTask As Button
    Friend WithEvents btnGetDecisionList As Button
    Friend WithEvents btnGetProcessList As Button
    Friend WithEvents btnGetDocument As Button
    Friend WithEvents btnCalcMotionFee As Button
    Friend WithEvents btnCalcOpenCaseFee As Button
    Friend WithEvents btnCreateNewMotion As Button
    Friend WithEvents btnGetOptionalSubmissions As Button
    Friend WithEvents btnCreateOptionalSubmissions As Button
    Friend WithEvents btnGetPleasList As Button
    Friend WithEvents btnGetPartiesPool As Button
    Friend WithEvents btnSubmitPowerOfAttorney As Button
    Friend WithEvents btnCreatePowerOfAttorneyForBatch As Button
    Friend WithEvents btnGetSystemTable As Button
    Friend WithEvents txtWSParam As TextBox
    Friend WithEvents txtWSResult As TextBox
    Friend WithEvents btnZalvinexTables As Button
    Friend WithEvents Button1 As Button
End Class
