Partial Public Class MainForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は InitializeComponent() 呼び出しの後で追加します

    End Sub

#Region "  サンプルログラム"

    ''' <summary>
    ''' Fill and Update open this connection themselves when it is closed and close it again
    ''' afterwards, so it is never opened here.
    ''' </summary>
    Private cn As New SqlClient.SqlConnection                 '接続オブジェクト
    Private cm As New SqlClient.SqlCommand                  'コマンドオブジェクト
    Private da As New SqlClient.SqlDataAdapter          'データアダプタオブジェクト
    ''' <summary>
    ''' One DataSet serves every query. The clear before each fill keeps rows from piling up, but it
    ''' also drops edits that have not been saved.
    ''' </summary>
    Private ds As New DataSet                                    'データセットオブジェクト

    '================================================================================
    '   フォームが表示される際に呼ばれるプロシージャ
    '================================================================================
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------
        '   更新ボタンは照会が行われるまで使用できない設定にしておきます
        '----------------------------------------------------------------------------
        btnUpdate.Visible = False

        '----------------------------------------------------------------------------
        '   ここで接続文字列を確定しておきます
        '----------------------------------------------------------------------------
        cn.ConnectionString = _
          "data source=localhost;initial catalog=testdb;integrated security=true"
    End Sub

    '================================================================================
    '   照会ボタンが押されたときに呼ばれるプロシージャ　
    '================================================================================
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        '----------------------------------------------------------------------------
        '   アダプタにコマンドオブジェクトをセットします
        '----------------------------------------------------------------------------
        ' Under Mono, a hidden edit box of the grid can keep text typed into the new row as an edit,
        ' which the grid would write into the first row read below: every box goes back to navigate mode.
        For Each column As DataGridTextBoxColumn In dgtsCustomer.GridColumnStyles
            CType(column.TextBox, DataGridTextBox).IsInEditOrNavigateMode = True
        Next
        ds.Clear()

        cm.Connection = cn
        ' The column names must match the MappingName of each grid column. The command builder
        ' derives its update statements from this query, so it must return a primary key or unique
        ' column.
        cm.CommandText = "SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客 "

        ' The update button hides until a query runs because the command builder needs this
        ' SelectCommand.
        da.SelectCommand = cm

        '----------------------------------------------------------------------------
        '   アダプタを使用して、データセットオブジェクトにデータをセットします
        '----------------------------------------------------------------------------
        da.Fill(ds, "顧客")

        '----------------------------------------------------------------------------
        '   DataGridコントロールのデータ接続を行います
        '   データセット内では、データはテーブル毎に格納されています。
        '   DataMemberには、テーブル名を設定します
        '----------------------------------------------------------------------------
        ' This must equal the table name given to Fill and the designer's table style MappingName,
        ' or the column headers and widths are not applied.
        grdCustomer.SetDataBinding(ds, "顧客")

        '   データを照会したら更新処理は可能になります
        btnUpdate.Visible = True


    End Sub

    '================================================================================
    '   更新ボタンが押されたときに呼ばれるプロシージャ　
    '================================================================================
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        '----------------------------------------------------------------------------
        '   コマンドビルダーオブジェクトを使用するための変数定義
        '----------------------------------------------------------------------------
        Dim cmBuilder As New SqlClient.SqlCommandBuilder(da)

        ' Ends the edit of the grid's current row, or Update does not see that row's change.
        BindingContext(ds, "顧客").EndCurrentEdit()

        '----------------------------------------------------------------------------
        '   照会後に変更されたデータを更新系コマンドを用いて
        '   データソースに送信し、変更されたデータをデータソースに保存します
        '----------------------------------------------------------------------------
        da.Update(ds, "顧客")

        ' This is reached only if Update does not throw, and it appears even when no row changed.
        MessageBox.Show("データの更新が完了しました。")

    End Sub

#End Region

#Region "  終了処理"

    '================================================================================
    '   終了ボタンが押されたときに呼ばれるプロシージャ　
    '================================================================================
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Application.Exit()
    End Sub

#End Region
End Class
