Imports System.Data.SqlClient

Public Class MainForm

    Private cn As New SqlConnection        ' 接続オブジェクト
    Private cm As New SqlCommand           ' コマンドオブジェクト
    Private da As New SqlDataAdapter       ' データアダプタ
    Private ds As New DataSet              ' データセット

    Public Sub New()
        MyBase.New()

        '
        ' Windows フォーム デザイナ のサポートに必要です。
        '
        InitializeComponent()

    End Sub

    '-----------------------
    ' フォーム起動時のイベント
    '-----------------------
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load


        'データ接続
        cn.ConnectionString = "data source=localhost;initial catalog=testdb;integrated security=true"

        grdCompany.ReadOnly = True

    End Sub

    '-----------------------
    ' 照会ボタンを押した時のイベント
    '-----------------------
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSelect.Click

        ' データセットをクリア
        ds.Clear()

        cm.Connection = cn

        ' SQL文の設定
        cm.CommandText = "SELECT 顧客.顧客番号,顧客.顧客名,会社.会社番号,会社.会社名 FROM 会社 INNER JOIN 顧客 ON 会社.会社番号 = 顧客.会社番号 WHERE 顧客.顧客番号 BETWEEN @NoFrom AND @NoTo"
        ' The command is reused on every click, so old parameters must go first; adding
        ' @NoFrom again would leave duplicate names.
        cm.Parameters.Clear()
        cm.Parameters.AddWithValue("@NoFrom", txtCustomerNoFrom.Text)
        ' Both bounds are sent as text; if From is greater than To, BETWEEN matches no rows.
        cm.Parameters.AddWithValue("@NoTo", txtCustomerNoTo.Text)

        ' SQL文を格納したコマンドオブジェクトをデータアダプタにセット
        da.SelectCommand = cm

        ' データアダプタから結果をデータセットに入れる
        da.Fill(ds, "結合")

        'データテーブルに接続
        ' Must match the table name given to Fill and the table style MappingName, or the
        ' designer column layout is not applied.
        grdCompany.SetDataBinding(ds, "結合")
        ' Under Mono a read-only grid is not told of the rows that Fill loads after a Clear.
        CType(BindingContext(ds, "結合"), CurrencyManager).Refresh()

    End Sub

    '-----------------------
    ' 終了ボタンを押した時のイベント
    '-----------------------
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnEnd.Click
        Application.Exit()
    End Sub

End Class
