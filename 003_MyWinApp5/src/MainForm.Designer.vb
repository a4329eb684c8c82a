Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ' フォームは Windows フォーム デザイナに必要です。
    '
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使って修正できます。
    'コード エディタを使っては修正しないでください。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCompany As System.Windows.Forms.DataGrid
    Friend WithEvents dgtsCompany As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dgtcCompanyNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcEmpNumber As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtsCustomer As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dgtcCustomerNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCustomerName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcPhone As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCompany As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.grdCompany = New System.Windows.Forms.DataGrid
        Me.dgtsCompany = New System.Windows.Forms.DataGridTableStyle
        Me.dgtcCompanyNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcEmpNumber = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtsCustomer = New System.Windows.Forms.DataGridTableStyle
        Me.dgtcCustomerNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCustomerName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcPhone = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCompany = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(448, 312)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(64, 32)
        Me.btnEnd.TabIndex = 23
        Me.btnEnd.Text = "終了"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(16, 312)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 32)
        Me.btnSelect.TabIndex = 19
        Me.btnSelect.Text = "照会"
        '
        'grdCompany
        '
        Me.grdCompany.DataMember = ""
        Me.grdCompany.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCompany.HeaderFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCompany.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCompany.Location = New System.Drawing.Point(16, 24)
        Me.grdCompany.Name = "grdCompany"
        Me.grdCompany.Size = New System.Drawing.Size(464, 216)
        Me.grdCompany.TabIndex = 28
        '
        'dgtsCompany
        '
        Me.dgtsCompany.DataGrid = Me.grdCompany
        Me.dgtsCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dgtcCompanyNo, Me.dgtcCompanyName, Me.dgtcEmpNumber})
        Me.dgtsCompany.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgtsCompany.MappingName = "会社"
        '
        'dgtcCompanyNo
        '
        Me.dgtcCompanyNo.Format = ""
        Me.dgtcCompanyNo.FormatInfo = Nothing
        Me.dgtcCompanyNo.HeaderText = "会社番号"
        Me.dgtcCompanyNo.MappingName = "会社番号"
        Me.dgtcCompanyNo.Width = 60
        '
        'dgtcCompanyName
        '
        Me.dgtcCompanyName.Format = ""
        Me.dgtcCompanyName.FormatInfo = Nothing
        Me.dgtcCompanyName.HeaderText = "会社名"
        Me.dgtcCompanyName.MappingName = "会社名"
        Me.dgtcCompanyName.Width = 140
        '
        'dgtcEmpNumber
        '
        Me.dgtcEmpNumber.Format = ""
        Me.dgtcEmpNumber.FormatInfo = Nothing
        Me.dgtcEmpNumber.HeaderText = "社員数"
        Me.dgtcEmpNumber.MappingName = "社員数"
        Me.dgtcEmpNumber.Width = 75
        '
        'dgtsCustomer
        '
        Me.dgtsCustomer.DataGrid = Me.grdCompany
        Me.dgtsCustomer.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dgtcCustomerNo, Me.dgtcCustomerName, Me.dgtcAddress, Me.dgtcPhone, Me.dgtcCompany})
        Me.dgtsCustomer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgtsCustomer.MappingName = "顧客"
        Me.grdCompany.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dgtsCompany, Me.dgtsCustomer})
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
        Me.dgtcCompany.Width = 60
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCompany)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 256)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "会社＆顧客テーブル （更新不可）"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(135, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(258, 24)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "会社＆顧客テーブル （照会）"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(528, 357)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "複数テーブルのレコードを照会"
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
