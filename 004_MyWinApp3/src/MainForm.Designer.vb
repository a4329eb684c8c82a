Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblEmpNumber As System.Windows.Forms.Label
    Friend WithEvents txtEmpNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyNo As System.Windows.Forms.Label
    Friend WithEvents txtCompanyNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCustomer As System.Windows.Forms.DataGrid
    Friend WithEvents dgtsCustomer As System.Windows.Forms.DataGridTableStyle
    Public WithEvents dgtcCustomerNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCustomerName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcPhone As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCompany As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更するには Windows フォーム デザイナを使用します。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.lblEmpNumber = New System.Windows.Forms.Label()
        Me.txtEmpNumber = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblCompanyNo = New System.Windows.Forms.Label()
        Me.txtCompanyNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdCustomer = New System.Windows.Forms.DataGrid()
        Me.dgtsCustomer = New System.Windows.Forms.DataGridTableStyle()
        Me.dgtcCustomerNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgtcCustomerName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgtcAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgtcPhone = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgtcCompany = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(448, 360)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(64, 32)
        Me.btnEnd.TabIndex = 23
        Me.btnEnd.Text = "終了"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(112, 360)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 32)
        Me.btnUpdate.TabIndex = 20
        Me.btnUpdate.Text = "更新"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(16, 360)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 32)
        Me.btnSelect.TabIndex = 19
        Me.btnSelect.Text = "照会"
        '
        'lblEmpNumber
        '
        Me.lblEmpNumber.Location = New System.Drawing.Point(16, 120)
        Me.lblEmpNumber.Name = "lblEmpNumber"
        Me.lblEmpNumber.Size = New System.Drawing.Size(72, 16)
        Me.lblEmpNumber.TabIndex = 42
        Me.lblEmpNumber.Text = "社員数"
        '
        'txtEmpNumber
        '
        Me.txtEmpNumber.Location = New System.Drawing.Point(88, 120)
        Me.txtEmpNumber.Name = "txtEmpNumber"
        Me.txtEmpNumber.Size = New System.Drawing.Size(58, 23)
        Me.txtEmpNumber.TabIndex = 41
        Me.txtEmpNumber.Text = ""
        Me.txtEmpNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(16, 88)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(72, 16)
        Me.lblCompanyName.TabIndex = 40
        Me.lblCompanyName.Text = "会社名"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(88, 88)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(186, 23)
        Me.txtCompanyName.TabIndex = 39
        Me.txtCompanyName.Text = ""
        '
        'lblCompanyNo
        '
        Me.lblCompanyNo.Location = New System.Drawing.Point(16, 48)
        Me.lblCompanyNo.Name = "lblCompanyNo"
        Me.lblCompanyNo.Size = New System.Drawing.Size(72, 16)
        Me.lblCompanyNo.TabIndex = 38
        Me.lblCompanyNo.Text = "会社番号"
        '
        'txtCompanyNo
        '
        Me.txtCompanyNo.Location = New System.Drawing.Point(88, 48)
        Me.txtCompanyNo.Name = "txtCompanyNo"
        Me.txtCompanyNo.Size = New System.Drawing.Size(56, 23)
        Me.txtCompanyNo.TabIndex = 37
        Me.txtCompanyNo.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCustomer)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 184)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "顧客テーブル (会社番号以外は更新可能)"
        '
        'grdCustomer
        '
        Me.grdCustomer.DataMember = ""
        Me.grdCustomer.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCustomer.HeaderFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCustomer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomer.Location = New System.Drawing.Point(16, 24)
        Me.grdCustomer.Name = "grdCustomer"
        Me.grdCustomer.Size = New System.Drawing.Size(464, 144)
        Me.grdCustomer.TabIndex = 28
        Me.grdCustomer.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dgtsCustomer})
        '
        'dgtsCustomer
        '
        Me.dgtsCustomer.DataGrid = Me.grdCustomer
        Me.dgtsCustomer.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dgtcCustomerNo, Me.dgtcCustomerName, Me.dgtcAddress, Me.dgtcPhone, Me.dgtcCompany})
        Me.dgtsCustomer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgtsCustomer.MappingName = "顧客"
        '
        'dgtcCustomerNo
        '
        Me.dgtcCustomerNo.Format = ""
        Me.dgtcCustomerNo.FormatInfo = Nothing
        Me.dgtcCustomerNo.HeaderText = "顧客番号"
        Me.dgtcCustomerNo.MappingName = "顧客番号"
        Me.dgtcCustomerNo.Width = 60
        '
        'dgtcCustomerName
        '
        Me.dgtcCustomerName.Format = ""
        Me.dgtcCustomerName.FormatInfo = Nothing
        Me.dgtcCustomerName.HeaderText = "顧客名"
        Me.dgtcCustomerName.MappingName = "顧客名"
        Me.dgtcCustomerName.Width = 90
        '
        'dgtcAddress
        '
        Me.dgtcAddress.Format = ""
        Me.dgtcAddress.FormatInfo = Nothing
        Me.dgtcAddress.HeaderText = "住所"
        Me.dgtcAddress.MappingName = "住所"
        Me.dgtcAddress.Width = 90
        '
        'dgtcPhone
        '
        Me.dgtcPhone.Format = ""
        Me.dgtcPhone.FormatInfo = Nothing
        Me.dgtcPhone.HeaderText = "電話番号"
        Me.dgtcPhone.MappingName = "電話番号"
        Me.dgtcPhone.Width = 95
        '
        'dgtcCompany
        '
        Me.dgtcCompany.Format = ""
        Me.dgtcCompany.FormatInfo = Nothing
        Me.dgtcCompany.HeaderText = "会社番号"
        Me.dgtcCompany.MappingName = "会社番号"
        Me.dgtcCompany.ReadOnly = True
        Me.dgtcCompany.Width = 60
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(160, 48)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(296, 24)
        Me.lblWarning.TabIndex = 37
        Me.lblWarning.Text = "照会時は、会社番号のみ入力してください。"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(107, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(315, 24)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "会社＆顧客テーブル （照会・更新）"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(528, 405)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblEmpNumber)
        Me.Controls.Add(Me.txtEmpNumber)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblCompanyNo)
        Me.Controls.Add(Me.txtCompanyNo)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.lblWarning)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "複数テーブルのレコードを照会・更新"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
