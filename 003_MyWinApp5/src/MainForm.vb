Imports System.Data.SqlClient

Public Class MainForm

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MainForm())
    End Sub

    Public Sub New()
        MyBase.New()

        '
        ' Windows フォーム デザイナ でのフォーム サポートに必要です。
        '
        InitializeComponent()

    End Sub

    Dim cn As New SqlConnection()
    Dim cmCompany As New SqlCommand()
    Dim cmCustomer As New SqlCommand
    Dim daCompany As New SqlDataAdapter()
    Dim daCustomer As New SqlDataAdapter
    Dim ds As New DataSet()

    Private Sub MainForm_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        cn.ConnectionString = _
          "data source=localhost;" & _
          "initial catalog=testdb;" & _
          "integrated security=true"

        grdCompany.ReadOnly = True
        grdCompany.AllowNavigation = True

    End Sub

    Private Sub btnSelect_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnSelect.Click

        ' Removes the rows from both tables so that refilling replaces them rather than appending.
        ds.Clear()

        cmCompany.Connection = cn
        cmCompany.CommandText = _
          "SELECT 会社番号,会社名,社員数 FROM 会社 "
        daCompany.SelectCommand = cmCompany
        daCompany.Fill(ds, "会社")

        cmCustomer.Connection = cn
        cmCustomer.CommandText = _
          "SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客 "
        daCustomer.SelectCommand = cmCustomer
        daCustomer.Fill(ds, "顧客")

        ' Otherwise a second click would add another relation with the same name and fail.
        ds.Relations.Clear()

        Dim CompanyKeyCol As DataColumn = _
          ds.Tables("会社").Columns("会社番号")
        Dim CustomerKeyCol As DataColumn = _
          ds.Tables("顧客").Columns("会社番号")

        ' Adding this also enforces keys: duplicate company numbers, or a customer whose company
        ' number matches no company, make Add throw.
        Dim rel As DataRelation = _
          New DataRelation( _
            "FK_顧客_会社", _
            CompanyKeyCol, _
            CustomerKeyCol)

        ds.Relations.Add(rel)

        ' "会社" must match the company table style's MappingName, or the designer columns are not
        ' used.
        grdCompany.SetDataBinding(ds, "会社")
        ' Under Mono a read-only grid is not told of the rows that Fill loads after a Clear.
        CType(BindingContext(ds, "会社"), CurrencyManager).Refresh()

    End Sub

    Private Sub btnEnd_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnEnd.Click

        Application.Exit()

    End Sub

End Class
