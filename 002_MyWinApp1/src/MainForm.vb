' A Windows Forms screen that looks up, inserts, updates and deletes rows of the 顧客 table by
' customer number, using five text boxes for the values. Every handler shares the one
' SqlConnection field, whose connection string is set in the Load handler, so the buttons rely on
' the form having loaded first. Lookup reads the row itself. Insert, update and delete pass their
' SQL and parameters to ExecuteDBUpdate and use the affected row count it returns. Each call opens
' and closes the connection itself, so it is never left open between clicks.
Option Strict On
Imports System.Data.SqlClient

Public Class MainForm

    '*** SqlConnectionオブジェクトのインスタンスを生成
    Dim cn As New SqlConnection()

    ''' <summary>
    ''' STAThread is required by Windows Forms. Application.Run blocks until the form's message loop
    ''' ends.
    ''' </summary>
    <STAThread()> Shared Sub Main()
        System.Windows.Forms.Application.Run(New MainForm())
    End Sub

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '*** フォームのLoadイベントプロシージャ
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*** ConnectionStringプロパティに接続情報を格納
        cn.ConnectionString = _
            "data source=localhost;initial catalog=testdb;integrated security=true"
    End Sub

    '*** 照会ボタンのクリックイベントプロシージャ
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        '*** SQL文（照会）を生成
        Dim cmd As New SqlCommand()
        ' The typed customer number is sent as a parameter value rather than joined into the SQL
        ' text.
        cmd.Connection = cn
        cmd.CommandText = _
            "SELECT 顧客番号,顧客名,住所,電話番号,会社番号 " + _
            "FROM 顧客 " + _
            "WHERE 顧客番号 = @CustomerNo"
        cmd.Parameters.AddWithValue("@CustomerNo", txtCustomerNo.Text)

        '*** SQL文の実行
        cn.Open()
        ' Open sits outside the Try, so Finally only runs once the connection has actually opened.
        Try
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            ' Only the first matching row is read. A NULL column shows as an empty box.
            If dr.HasRows = True Then           '対象データが存在する場合
                '*** レコードを読み込んで各テキストボックスに表示
                dr.Read()
                txtCustomerName.Text = dr("顧客名").ToString()
                txtAddress.Text = dr("住所").ToString()
                txtPhone.Text = dr("電話番号").ToString()
                txtCompany.Text = dr("会社番号").ToString()
            Else                                '対象データが存在しない場合
                '*** メッセージを表示
                MessageBox.Show("該当するデータがありません。")
            End If
            ' This runs on both branches. When no row matched, the text boxes keep their previous
            ' contents and only the message is shown.
            dr.Close()
        Finally
            ' Closing the connection also closes a reader left open by an exception.
            cn.Close()
        End Try
    End Sub

    '*** 登録ボタンのクリックイベントプロシージャ
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        'SQL文（登録）を生成
        Dim sSql As String
        ' The row count returned by ExecuteDBUpdate is ignored here. A database error propagates
        ' out of the handler, and the completion message is skipped.
        sSql = _
            "INSERT INTO 顧客 (顧客番号,顧客名,住所,電話番号,会社番号) " + _
            "VALUES (@CustomerNo,@CustomerName,@Address,@Phone,@Company)"

        'SQL文（登録）を実行
        ExecuteDBUpdate(sSql, _
            New SqlParameter("@CustomerNo", txtCustomerNo.Text), _
            New SqlParameter("@CustomerName", txtCustomerName.Text), _
            New SqlParameter("@Address", txtAddress.Text), _
            New SqlParameter("@Phone", txtPhone.Text), _
            New SqlParameter("@Company", txtCompany.Text))

        '*** メッセージを表示
        MessageBox.Show("データの登録が完了しました。")
    End Sub

    '*** 変更ボタンのクリックイベントプロシージャ
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        'SQL文（変更）を生成
        Dim sSql As String
        ' The parameters are passed in a different order than they appear in the SQL. SqlClient
        ' binds them by name, so the order does not matter.
        sSql = _
            "UPDATE 顧客 " + _
            "SET 顧客名 = @CustomerName," + _
                "住所 = @Address," + _
                "電話番号 = @Phone," + _
                "会社番号 = @Company " + _
            "WHERE 顧客番号 = @CustomerNo"

        'SQL文（変更）を実行
        If ExecuteDBUpdate(sSql, _
            New SqlParameter("@CustomerName", txtCustomerName.Text), _
            New SqlParameter("@Address", txtAddress.Text), _
            New SqlParameter("@Phone", txtPhone.Text), _
            New SqlParameter("@Company", txtCompany.Text), _
            New SqlParameter("@CustomerNo", txtCustomerNo.Text)) = 0 Then
            ' A count of 0 means no row has this customer number, so the completion message is
            ' skipped.
            MessageBox.Show("該当するデータがありません。")
            Return
        End If

        '*** メッセージを表示
        MessageBox.Show("データの変更が完了しました。")
    End Sub

    '*** 削除ボタンのクリックイベントプロシージャ
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'SQL文（削除）を生成
        Dim sSql As String
        ' Only rows whose 顧客番号 equals the typed number are removed. A count of 0 means none
        ' existed.
        sSql = "DELETE FROM 顧客 " + _
                "WHERE 顧客番号 = @CustomerNo"

        'SQL文（削除）を実行
        If ExecuteDBUpdate(sSql, New SqlParameter("@CustomerNo", txtCustomerNo.Text)) = 0 Then
            MessageBox.Show("該当するデータがありません。")
            Return
        End If

        '*** メッセージを表示
        MessageBox.Show("データの削除が完了しました。")
    End Sub

    '*** 登録、変更、削除を実行するプロシージャ(引数:実行するSQL文、パラメータ、戻り値:対象件数)
    Private Function ExecuteDBUpdate(ByVal sSql As String, ByVal ParamArray params() As SqlParameter) As Integer
        'SqlCommandオブジェクトの生成
        Dim cmd As New SqlCommand()
        ' This uses the same shared connection as the lookup, so it needs the connection string
        ' set in Load.
        cmd.Connection = cn
        cmd.CommandText = sSql
        ' With no parameters, ParamArray passes an empty array and nothing is added.
        cmd.Parameters.AddRange(params)

        cn.Open()
        Try
            ' Finally still runs after this Return, so the connection is closed before the count
            ' reaches the caller. For example, an UPDATE matching nothing returns 0.
            Return cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Function

    'クリアボタンのクリックイベントプロシージャ
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' This clears only the screen. The database is not touched.
        txtCustomerNo.Text = ""
        txtCustomerName.Text = ""
        txtAddress.Text = ""
        txtPhone.Text = ""
        txtCompany.Text = ""
    End Sub

    '終了ボタンのクリックイベントプロシージャ
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' This closes all forms, which ends the Run call started in Main.
        Application.Exit()
    End Sub

End Class
