' Shows companies and their customers from a local SQL Server database in one DataGrid, where each
' company row can open its customers. Load sets the connection string and grid options. The select
' button resets the grid, empties the DataSet, fills both tables, links them by company number and
' rebinds the grid. The DataSourceChanged handler adds or removes the customer table style as the
' grid moves between the company view and a customer view.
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

    ''' <summary>
    ''' One connection serves both commands; Fill opens it and closes it again when it is closed
    ''' beforehand.
    ''' </summary>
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

        ' Mono's SetDataBinding keeps the navigation stack: back to the companies first.
        grdCompany.NavigateBack()
        ' Mono's read-only DataGrid breaks when Fill refills its table: it shows the bare DataSet.
        grdCompany.TableStyles.Remove(dgtsCompany)
        grdCompany.SetDataBinding(ds, "")
        ' Clear removes rows but keeps the tables and their columns, so each later click refills
        ' the same tables instead of doubling their rows.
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

        ' The relation from an earlier click is still present, and adding a second relation with
        ' the same name would throw.
        ds.Relations.Clear()

        Dim CompanyKeyCol As DataColumn = _
          ds.Tables("会社").Columns("会社番号")
        Dim CustomerKeyCol As DataColumn = _
          ds.Tables("顧客").Columns("会社番号")

        Dim rel As DataRelation = _
          New DataRelation( _
            "FK_顧客_会社", _
            CompanyKeyCol, _
            CustomerKeyCol)

        ' Adding the relation also adds constraints, so company numbers must be unique and each
        ' customer's company number must match a company or be null, or Add throws.
        ds.Relations.Add(rel)

        grdCompany.SetDataBinding(ds, "会社")
        ' Mono's DataGrid reads a styled table's relations only when its TableStyles refresh.
        grdCompany.TableStyles.AddRange(New DataGridTableStyle() {dgtsCompany})

    End Sub

    Private Sub grdCompany_DataSourceChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles grdCompany.DataSourceChanged

        ' Mono's NavigateTo fails when the child table has a style: dgtsCustomer joins after it.
        If grdCompany.DataMember.IndexOf(".") < 0 Then
            If grdCompany.TableStyles.Contains(dgtsCustomer) Then _
              grdCompany.TableStyles.Remove(dgtsCustomer)
        ElseIf Not grdCompany.TableStyles.Contains(dgtsCustomer) Then
            grdCompany.TableStyles.Add(dgtsCustomer)
        End If

    End Sub

    Private Sub btnEnd_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnEnd.Click

        ' Exit closes the form, so Application.Run in Main returns.
        Application.Exit()

    End Sub

End Class
