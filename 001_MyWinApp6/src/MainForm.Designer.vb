Partial Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ で生成されたコード "

    '
    ' フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    '
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCompany As System.Windows.Forms.DataGrid
    Friend WithEvents dgtsCustomer As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dgtcCustomerNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCustomerName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNo As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNoFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblFromTo As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNoTo As System.Windows.Forms.TextBox
    Friend WithEvents dgtcCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgtcCompanyNo As System.Windows.Forms.DataGridTextBoxColumn

    '
    ' Windows フォーム デザイナ で必要です。
    ' 修正には Windows フォーム デザイナ を使用してください。
    ' コード エディタは使用しないでください。
    '
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.grdCompany = New System.Windows.Forms.DataGrid
        Me.dgtsCustomer = New System.Windows.Forms.DataGridTableStyle
        Me.dgtcCustomerNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCustomerName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgtcCompanyNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCustomerNo = New System.Windows.Forms.Label
        Me.txtCustomerNoFrom = New System.Windows.Forms.TextBox
        Me.lblFromTo = New System.Windows.Forms.Label
        Me.txtCustomerNoTo = New System.Windows.Forms.TextBox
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
        Me.grdCompany.Size = New System.Drawing.Size(464, 176)
        Me.grdCompany.TabIndex = 28
        Me.grdCompany.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dgtsCustomer})
        '
        'dgtsCustomer
        '
        Me.dgtsCustomer.DataGrid = Me.grdCompany
        Me.dgtsCustomer.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dgtcCustomerNo, Me.dgtcCustomerName, Me.dgtcCompanyNo, Me.dgtcCompanyName})
        Me.dgtsCustomer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgtsCustomer.MappingName = "結合"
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
        'dgtcCompanyName
        '
        Me.dgtcCompanyName.Format = ""
        Me.dgtcCompanyName.FormatInfo = Nothing
        Me.dgtcCompanyName.HeaderText = "会社名"
        Me.dgtcCompanyName.MappingName = "会社名"
        Me.dgtcCompanyName.Width = 140
        '
        'dgtcCompanyNo
        '
        Me.dgtcCompanyNo.Format = ""
        Me.dgtcCompanyNo.FormatInfo = Nothing
        Me.dgtcCompanyNo.HeaderText = "会社番号"
        Me.dgtcCompanyNo.MappingName = "会社番号"
        Me.dgtcCompanyNo.Width = 60
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCompany)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 216)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "顧客＆会社テーブル （更新不可）"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(135, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(258, 24)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "顧客＆会社テーブル （照会）"
        '
        'lblCustomerNo
        '
        Me.lblCustomerNo.Location = New System.Drawing.Point(24, 48)
        Me.lblCustomerNo.Name = "lblCustomerNo"
        Me.lblCustomerNo.Size = New System.Drawing.Size(72, 16)
        Me.lblCustomerNo.TabIndex = 55
        Me.lblCustomerNo.Text = "顧客番号"
        '
        'txtCustomerNoFrom
        '
        Me.txtCustomerNoFrom.Location = New System.Drawing.Point(104, 48)
        Me.txtCustomerNoFrom.Name = "txtCustomerNoFrom"
        Me.txtCustomerNoFrom.Size = New System.Drawing.Size(56, 23)
        Me.txtCustomerNoFrom.TabIndex = 54
        Me.txtCustomerNoFrom.Text = ""
        '
        'lblFromTo
        '
        Me.lblFromTo.Location = New System.Drawing.Point(168, 52)
        Me.lblFromTo.Name = "lblFromTo"
        Me.lblFromTo.Size = New System.Drawing.Size(24, 16)
        Me.lblFromTo.TabIndex = 56
        Me.lblFromTo.Text = "～"
        '
        'txtCustomerNoTo
        '
        Me.txtCustomerNoTo.Location = New System.Drawing.Point(200, 48)
        Me.txtCustomerNoTo.Name = "txtCustomerNoTo"
        Me.txtCustomerNoTo.Size = New System.Drawing.Size(56, 23)
        Me.txtCustomerNoTo.TabIndex = 57
        Me.txtCustomerNoTo.Text = ""
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(528, 357)
        Me.Controls.Add(Me.txtCustomerNoTo)
        Me.Controls.Add(Me.lblFromTo)
        Me.Controls.Add(Me.lblCustomerNo)
        Me.Controls.Add(Me.txtCustomerNoFrom)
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

#End Region

End Class
