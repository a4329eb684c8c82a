Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'Form は、コンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents grdCustomer As System.Windows.Forms.DataGrid
    Friend WithEvents dgtsCustomer As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dgtcCustomerNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCustomerName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcPhone As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCompany As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.grdCustomer = New System.Windows.Forms.DataGrid
        Me.dgtsCustomer = New System.Windows.Forms.DataGridTableStyle
        Me.dgtcCustomerNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCustomerName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcPhone = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCompany = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblTitle = New System.Windows.Forms.Label
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(408, 256)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(64, 32)
        Me.btnEnd.TabIndex = 23
        Me.btnEnd.Text = "終了"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(112, 256)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 32)
        Me.btnUpdate.TabIndex = 20
        Me.btnUpdate.Text = "更新"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(16, 256)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 32)
        Me.btnSelect.TabIndex = 19
        Me.btnSelect.Text = "照会"
        '
        'grdCustomer
        '
        Me.grdCustomer.DataMember = ""
        Me.grdCustomer.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCustomer.HeaderFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdCustomer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomer.Location = New System.Drawing.Point(8, 40)
        Me.grdCustomer.Name = "grdCustomer"
        Me.grdCustomer.Size = New System.Drawing.Size(464, 208)
        Me.grdCustomer.TabIndex = 27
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
        Me.dgtcCompany.Width = 60
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(117, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(247, 24)
        Me.lblTitle.TabIndex = 38
        Me.lblTitle.Text = "顧客テーブル （照会・更新）"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(480, 301)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grdCustomer)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnSelect)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "単一テーブルの複数件のレコードを照会・更新"
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
