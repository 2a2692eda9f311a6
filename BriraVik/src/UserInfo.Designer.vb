<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserInfo
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserInfo))
        Me.gpUserInfo = New System.Windows.Forms.GroupBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.ddlState = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAddress2 = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblSip = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.gpNavigation = New System.Windows.Forms.GroupBox()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.gpDatabase = New System.Windows.Forms.GroupBox()
        Me.btndel = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.gpUserInfo.SuspendLayout()
        Me.gpNavigation.SuspendLayout()
        Me.gpDatabase.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpUserInfo
        '
        Me.gpUserInfo.Controls.Add(Me.txtPhone)
        Me.gpUserInfo.Controls.Add(Me.txtZip)
        Me.gpUserInfo.Controls.Add(Me.ddlState)
        Me.gpUserInfo.Controls.Add(Me.txtCity)
        Me.gpUserInfo.Controls.Add(Me.txtAddress2)
        Me.gpUserInfo.Controls.Add(Me.txtAddress1)
        Me.gpUserInfo.Controls.Add(Me.txtName)
        Me.gpUserInfo.Controls.Add(Me.Label8)
        Me.gpUserInfo.Controls.Add(Me.Label7)
        Me.gpUserInfo.Controls.Add(Me.Label6)
        Me.gpUserInfo.Controls.Add(Me.Label5)
        Me.gpUserInfo.Controls.Add(Me.Label4)
        Me.gpUserInfo.Controls.Add(Me.Label3)
        Me.gpUserInfo.Controls.Add(Me.lblAddress)
        Me.gpUserInfo.Controls.Add(Me.Label2)
        Me.gpUserInfo.Controls.Add(Me.lblName)
        Me.gpUserInfo.Controls.Add(Me.Label1)
        Me.gpUserInfo.Controls.Add(Me.lblAddress2)
        Me.gpUserInfo.Controls.Add(Me.lblPhone)
        Me.gpUserInfo.Controls.Add(Me.lblCity)
        Me.gpUserInfo.Controls.Add(Me.lblSip)
        Me.gpUserInfo.Controls.Add(Me.lblState)
        Me.gpUserInfo.Location = New System.Drawing.Point(12, 12)
        Me.gpUserInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpUserInfo.Name = "gpUserInfo"
        Me.gpUserInfo.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpUserInfo.Size = New System.Drawing.Size(539, 266)
        Me.gpUserInfo.TabIndex = 15
        Me.gpUserInfo.TabStop = False
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(99, 235)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(136, 22)
        Me.txtPhone.TabIndex = 21
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(96, 198)
        Me.txtZip.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtZip.MaxLength = 50
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(137, 22)
        Me.txtZip.TabIndex = 20
        '
        'ddlState
        '
        Me.ddlState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlState.FormattingEnabled = True
        Me.ddlState.Location = New System.Drawing.Point(96, 161)
        Me.ddlState.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ddlState.Name = "ddlState"
        Me.ddlState.Size = New System.Drawing.Size(137, 24)
        Me.ddlState.TabIndex = 19
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(96, 124)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(215, 22)
        Me.txtCity.TabIndex = 18
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(96, 87)
        Me.txtAddress2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(435, 22)
        Me.txtAddress2.TabIndex = 17
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(96, 50)
        Me.txtAddress1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(435, 22)
        Me.txtAddress1.TabIndex = 16
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(96, 11)
        Me.txtName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(287, 22)
        Me.txtName.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 238)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 17)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "*"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 201)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "*"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "*"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 17)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "*"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(16, 53)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(72, 17)
        Me.lblAddress.TabIndex = 1
        Me.lblAddress.Text = "Address 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(421, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "* Required Input"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(16, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 17)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(260, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Format: 123-456-7890"
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Location = New System.Drawing.Point(16, 90)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(72, 17)
        Me.lblAddress2.TabIndex = 2
        Me.lblAddress2.Text = "Address 2"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(16, 238)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(76, 17)
        Me.lblPhone.TabIndex = 6
        Me.lblPhone.Text = "Telephone"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(16, 127)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(31, 17)
        Me.lblCity.TabIndex = 3
        Me.lblCity.Text = "City"
        '
        'lblSip
        '
        Me.lblSip.AutoSize = True
        Me.lblSip.Location = New System.Drawing.Point(16, 201)
        Me.lblSip.Name = "lblSip"
        Me.lblSip.Size = New System.Drawing.Size(28, 17)
        Me.lblSip.TabIndex = 5
        Me.lblSip.Text = "Zip"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(16, 164)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(41, 17)
        Me.lblState.TabIndex = 4
        Me.lblState.Text = "State"
        '
        'gpNavigation
        '
        Me.gpNavigation.Controls.Add(Me.btnLast)
        Me.gpNavigation.Controls.Add(Me.btnNext)
        Me.gpNavigation.Controls.Add(Me.btnPrevious)
        Me.gpNavigation.Controls.Add(Me.btnFirst)
        Me.gpNavigation.Location = New System.Drawing.Point(12, 281)
        Me.gpNavigation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpNavigation.Name = "gpNavigation"
        Me.gpNavigation.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpNavigation.Size = New System.Drawing.Size(539, 52)
        Me.gpNavigation.TabIndex = 16
        Me.gpNavigation.TabStop = False
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(376, 17)
        Me.btnLast.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(75, 23)
        Me.btnLast.TabIndex = 14
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(276, 17)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(176, 17)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(75, 23)
        Me.btnPrevious.TabIndex = 12
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(76, 17)
        Me.btnFirst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(75, 23)
        Me.btnFirst.TabIndex = 11
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'gpDatabase
        '
        Me.gpDatabase.Controls.Add(Me.btndel)
        Me.gpDatabase.Controls.Add(Me.btnExit)
        Me.gpDatabase.Controls.Add(Me.btnCancel)
        Me.gpDatabase.Controls.Add(Me.btnUpdate)
        Me.gpDatabase.Controls.Add(Me.btnDelete)
        Me.gpDatabase.Controls.Add(Me.btnAdd)
        Me.gpDatabase.Location = New System.Drawing.Point(12, 337)
        Me.gpDatabase.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpDatabase.Name = "gpDatabase"
        Me.gpDatabase.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gpDatabase.Size = New System.Drawing.Size(539, 50)
        Me.gpDatabase.TabIndex = 17
        Me.gpDatabase.TabStop = False
        '
        'btndel
        '
        Me.btndel.Location = New System.Drawing.Point(37, 18)
        Me.btndel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btndel.Name = "btndel"
        Me.btndel.Size = New System.Drawing.Size(75, 23)
        Me.btndel.TabIndex = 17
        Me.btndel.Text = "Delete"
        Me.btndel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(421, 18)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 16
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(325, 18)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(229, 18)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 14
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(356, 159)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(132, 18)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'UserInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 401)
        Me.Controls.Add(Me.gpUserInfo)
        Me.Controls.Add(Me.gpNavigation)
        Me.Controls.Add(Me.gpDatabase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        MyBase.Name = "UserInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UserInfo"
        Me.gpUserInfo.ResumeLayout(False)
        Me.gpUserInfo.PerformLayout()
        Me.gpNavigation.ResumeLayout(False)
        Me.gpDatabase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpUserInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents ddlState As System.Windows.Forms.ComboBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblSip As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents gpNavigation As System.Windows.Forms.GroupBox
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents gpDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btndel As System.Windows.Forms.Button
End Class
