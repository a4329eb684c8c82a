Imports MyWinApp5

Public Class MyWinApp5Tests

    <Fact>
    Public Sub StartOpensTheWindow()
        Using app As New Running(Of MainForm)
            Assert.Equal("複数テーブルのレコードを照会", app.Ui(Function(f) f.Text))
            Assert.Equal("会社＆顧客テーブル （更新不可）", app.Ui(Function(f) f.GroupBox2.Text))
        End Using
    End Sub

    ''' <summary>The customers that the grid's relation path 会社.FK_顧客_会社 gives for one company
    ''' row: what navigating that row shows. (Mono's DataGrid draws no relation links for a table
    ''' style with columns, and its NavigateTo fails when the child table has a style.)</summary>
    Private Shared Function Navigated(f As MainForm, companyRow As Integer) As String()
        f.BindingContext(f.grdCompany.DataSource, "会社").Position = companyRow
        Dim customers = CType(f.BindingContext(f.grdCompany.DataSource, "会社.FK_顧客_会社"), CurrencyManager)
        Return customers.List.Cast(Of DataRowView)().Select(Function(row) String.Join(",", row.Row.ItemArray)).ToArray()
    End Function

    <Fact>
    Public Sub SelectShowsCompaniesRelatedToTheirCustomers()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            Assert.True(app.Ui(Function(f) f.grdCompany.AllowNavigation))
            Assert.Equal(CustomersOf(2), app.Ui(Function(f) Navigated(f, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub SecondSelectShowsTheCompaniesAgain()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       f.btnSelect.PerformClick()
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            Assert.Equal(CustomersOf(3), app.Ui(Function(f) Navigated(f, 2)))
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
