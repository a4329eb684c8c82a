Option Strict On

Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ' フォームがコンポーネントの一覧をクリーンアップするために Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerNo As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label

    ' Windows フォーム デザイナを使用して変更します。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.lblCustomerNo = New System.Windows.Forms.Label()
        Me.txtCustomerNo = New System.Windows.Forms.TextBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(108, 214)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(56, 23)
        Me.txtCompany.TabIndex = 34
        Me.txtCompany.Text = ""
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(36, 214)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(72, 16)
        Me.lblCompany.TabIndex = 33
        Me.lblCompany.Text = "会社番号"
        '
        'lblPhone
        '
        Me.lblPhone.Location = New System.Drawing.Point(36, 182)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(72, 16)
        Me.lblPhone.TabIndex = 32
        Me.lblPhone.Text = "電話番号"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(108, 182)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(240, 23)
        Me.txtPhone.TabIndex = 31
        Me.txtPhone.Text = ""
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(36, 150)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(72, 16)
        Me.lblAddress.TabIndex = 30
        Me.lblAddress.Text = "住所"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(108, 150)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(240, 23)
        Me.txtAddress.TabIndex = 29
        Me.txtAddress.Text = ""
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Location = New System.Drawing.Point(36, 118)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(72, 16)
        Me.lblCustomerName.TabIndex = 28
        Me.lblCustomerName.Text = "顧客名"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(108, 118)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(240, 23)
        Me.txtCustomerName.TabIndex = 27
        Me.txtCustomerName.Text = ""
        '
        'lblCustomerNo
        '
        Me.lblCustomerNo.Location = New System.Drawing.Point(36, 70)
        Me.lblCustomerNo.Name = "lblCustomerNo"
        Me.lblCustomerNo.Size = New System.Drawing.Size(72, 16)
        Me.lblCustomerNo.TabIndex = 25
        Me.lblCustomerNo.Text = "顧客番号"
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.Location = New System.Drawing.Point(108, 70)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.Size = New System.Drawing.Size(56, 23)
        Me.txtCustomerNo.TabIndex = 24
        Me.txtCustomerNo.Text = ""
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(408, 256)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(64, 32)
        Me.btnEnd.TabIndex = 23
        Me.btnEnd.Text = "終了"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(256, 256)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 32)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.Text = "削除"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(184, 256)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 32)
        Me.btnUpdate.TabIndex = 21
        Me.btnUpdate.Text = "変更"
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(112, 256)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(64, 32)
        Me.btnInsert.TabIndex = 20
        Me.btnInsert.Text = "登録"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(16, 256)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(64, 32)
        Me.btnSelect.TabIndex = 19
        Me.btnSelect.Text = "照会"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(336, 256)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(64, 32)
        Me.btnClear.TabIndex = 35
        Me.btnClear.Text = "クリア"
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(176, 72)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(296, 24)
        Me.lblWarning.TabIndex = 36
        Me.lblWarning.Text = "照会時は、顧客番号のみ入力してください。"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(117, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(247, 24)
        Me.lblTitle.TabIndex = 39
        Me.lblTitle.Text = "顧客テーブル （照会・更新）"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(480, 301)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblCustomerName)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.lblCustomerNo)
        Me.Controls.Add(Me.txtCustomerNo)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnSelect)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "単一テーブルの1件のレコードを照会・更新"
        Me.ResumeLayout(False)

    End Sub

End Class
