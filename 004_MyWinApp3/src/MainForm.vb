Imports System.Data.SqlClient

Public Class MainForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナ用に必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加
    End Sub

    Private cn As New SqlConnection

    Private cmCompany As New SqlCommand
    Private cmCustomer As New SqlCommand

    Private daCompany As New SqlDataAdapter
    Private daCustomer As New SqlDataAdapter

    Private ds As New DataSet

    ''' <summary>
    ''' Update stays hidden until a lookup has set the SelectCommands it relies on.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データベースに接続
        cn.ConnectionString = "data source=localhost;initial catalog=testdb;integrated security=true"

        '更新ボタンを非表示
        btnUpdate.Visible = False

    End Sub 'MainForm_Load

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim companyNo As String = txtCompanyNo.Text

        ' Under Mono, a hidden edit box of the grid can keep text typed into the new row as an edit,
        ' which the grid would write into the first row read below: every box goes back to navigate mode.
        For Each column As DataGridTextBoxColumn In dgtsCustomer.GridColumnStyles
            CType(column.TextBox, DataGridTextBox).IsInEditOrNavigateMode = True
        Next

        'データセットをクリア
        ds.Clear()

        '該当レコードを照会
        With cmCompany
            .Connection = cn
            .CommandText = _
                        "SELECT 会社番号,会社名,社員数" & _
                        " FROM 会社 WHERE 会社番号 = @companyNo"
            ' The command is reused on every lookup; without clearing, a second @companyNo is
            ' added.
            .Parameters.Clear()
            .Parameters.AddWithValue("@companyNo", companyNo)
        End With

        '親テーブルに会社番号が存在していれば照会処理を実行
        daCompany.SelectCommand = cmCompany
        daCompany.Fill(ds, "会社")

        ' ds.Clear() empties rows but keeps the tables, so Tables(0) remains the 会社 table filled
        ' first.
        If ds.Tables(0).Rows.Count = 0 Then
            '該当するレコードが存在しない場合
            MessageBox.Show("該当するデータがありません。")
        Else
            '子テーブル (顧客テーブル) から該当レコードを照会
            With cmCustomer
                .Connection = cn
                .CommandText = _
                    "SELECT 顧客番号,顧客名,住所,電話番号,会社番号" & _
                    " FROM 顧客 WHERE 会社番号 = @companyNo"
                .Parameters.Clear()
                .Parameters.AddWithValue("@companyNo", companyNo)
            End With

            daCustomer.SelectCommand = cmCustomer
            daCustomer.Fill(ds, "顧客")

            '既存のデータバインドを解除
            Me.txtCompanyNo.DataBindings.Clear()
            Me.txtCompanyName.DataBindings.Clear()
            Me.txtEmpNumber.DataBindings.Clear()

            '親テーブル (会社テーブル) との連結
            Me.txtCompanyNo.DataBindings.Add("Text", ds, "会社.会社番号")
            Me.txtCompanyName.DataBindings.Add("Text", ds, "会社.会社名")
            Me.txtEmpNumber.DataBindings.Add("Text", ds, "会社.社員数")

            '子テーブル (顧客テーブル) との連結
            ' Must match dgtsCustomer.MappingName, or the grid ignores that style and 会社番号 becomes
            ' editable.
            grdCustomer.SetDataBinding(ds, "顧客")

            '照会結果を表示後、更新ボタンを表示
            btnUpdate.Visible = True

            '当該番号は変更不可とする
            txtCompanyNo.ReadOnly = True
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        'データセットを更新して変更を保存
        BindingContext(ds, "会社").EndCurrentEdit()
        ' Pushes edits still pending in the bound text boxes and grid into the DataSet; without it
        ' the last edit is not saved.
        BindingContext(ds, "顧客").EndCurrentEdit()

        'コマンドビルダを作成
        Dim cbCompany As SqlCommandBuilder = _
            New SqlCommandBuilder(daCompany)
        ' The builders derive UPDATE, INSERT and DELETE from each adapter's SelectCommand, so
        ' those SELECTs must return the table's key.
        Dim cbCustomer As SqlCommandBuilder = _
            New SqlCommandBuilder(daCustomer)

        daCompany.Update(ds, "会社")
        daCustomer.Update(ds, "顧客")

        MessageBox.Show("データの更新が完了しました。")
    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        Application.Exit()

    End Sub
End Class
