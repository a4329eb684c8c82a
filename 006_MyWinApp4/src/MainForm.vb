Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region "　テーブル定義　"
    Private cn As New SqlClient.SqlConnection
    Private cmCompany As New SqlClient.SqlCommand
    Private cmCustomer As New SqlClient.SqlCommand
    Private daCompany As New SqlClient.SqlDataAdapter
    Private daCustomer As New SqlClient.SqlDataAdapter
    Private ds As New DataSet
#End Region

#Region "　画面制御　"
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
          Handles MyBase.Load

        'データベース接続
        cn.ConnectionString = _
          "data source=localhost;" & _
          "initial catalog=testdb;" & _
       "integrated security=true" '簡易アクセス制御（Windows認証）

        '画面制御
        Me.grdCompany.ReadOnly = True
        Me.grdCustomer.ReadOnly = True
        ' Hides the relation link, so child rows appear only in grdCustomer.
        Me.grdCompany.AllowNavigation = False

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
          Handles btnSelect.Click

        '２つのテーブルを「親テーブル」（会社)と「子テーブル（顧客）」の「１対多」の関係で照会
        'DataGridコントロールの表示データを新規照会する際には、DataSetオブジェクトをクリアする
        ds.Clear()

        '検索処理
        cmCompany.Connection = cn
        cmCompany.CommandText = "SELECT 会社番号,会社名,社員数 FROM 会社 "
        daCompany.SelectCommand = cmCompany
        ' Fill opens and closes the connection itself. The table name must match the grid style
        ' MappingName.
        daCompany.Fill(ds, "会社")

        cmCustomer.Connection = cn
        cmCustomer.CommandText = "SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客 "
        daCustomer.SelectCommand = cmCustomer
        daCustomer.Fill(ds, "顧客")

        '会社テーブル‐顧客テーブル（１対多）のリレーション定義
        'DataSetオブジェクトのRelationsプロパティを初期化
        ds.Relations.Clear()

        Dim clParent As DataColumn = _
        ds.Tables("会社").Columns("会社番号")

        Dim clChild As DataColumn = _
        ds.Tables("顧客").Columns("会社番号")

        ' The relation also adds constraints, so adding it throws if a customer's company number
        ' has no company row, or if company numbers repeat.
        Dim drCompanyCustomer As New DataRelation( _
        "FK_顧客_会社", clParent, clChild)

        'DataSetオブジェクトのRelationsプロパティに追加
        ds.Relations.Add(drCompanyCustomer)

        'DataGridにDataSetオブジェクトを関連付け（会社数分の情報)
        Me.grdCompany.SetDataBinding(ds, "会社")

        '会社数分の情報に対応した顧客数分の情報を一覧表生成
        ' The path is the parent table, then the relation name, so this grid shows only the
        ' customers of the company selected in grdCompany. Both names must match those above.
        Me.grdCustomer.SetDataBinding(ds, "会社.FK_顧客_会社")
        ' Under Mono a read-only grid is not told of the rows that Fill loads after a Clear;
        ' the refresh also moves grdCustomer to the customers of the first company.
        CType(Me.BindingContext(ds, "会社"), CurrencyManager).Refresh()

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnEnd.Click
        System.Windows.Forms.Application.Exit()
    End Sub

#End Region

End Class
