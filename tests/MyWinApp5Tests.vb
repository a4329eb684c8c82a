Imports MyWinApp5

''' <summary>
''' One grid holds both tables. Select fills it with companies, and following a row's relation link
''' replaces its content with that company's customers.
''' </summary>
Public Class MyWinApp5Tests

    <Fact>
    Public Sub StartOpensTheWindow()
        Using app As New Running(Of MainForm)
            Assert.Equal("複数テーブルのレコードを照会", app.Ui(Function(f) f.Text))
            Assert.Equal("会社＆顧客テーブル （更新不可）", app.Ui(Function(f) f.GroupBox2.Text))
        End Using
    End Sub

    ''' <summary>Opens company row companyRow to its customers as the grid's link FK_顧客_会社 does.</summary>
    Private Shared Sub Open(f As MainForm, companyRow As Integer)
        ' The row is made current before NavigateTo opens the relation by name for that row.
        f.grdCompany.CurrentRowIndex = companyRow
        f.grdCompany.NavigateTo(companyRow, "FK_顧客_会社")
    End Sub

    <Fact>
    Public Sub SelectShowsCompaniesThatOpenToTheirCustomers()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            ' Expanding a row makes room for its link: the company style knows the relation.
            Assert.True(app.Ui(Function(f)
                                   ' The top of row 2 is measured before and after row 1 is
                                   ' expanded. It moves down only if row 1 makes room for a
                                   ' relation link, which shows the company rows carry the
                                   ' relation.
                                   Dim below = f.grdCompany.GetCellBounds(2, 0).Y
                                   f.grdCompany.Expand(1)
                                   Return f.grdCompany.GetCellBounds(2, 0).Y > below
                               End Function))
            app.Ui(Sub(f) Open(f, 1))
            ' Row index 1 is the second company, so its customers are expected to be those of
            ' company 2.
            Assert.Equal(CustomersOf(2), app.Rows(Function(f) f.grdCompany))
            ' Under dgtsCustomer: its columns' widths.
            Assert.Equal(app.Ui(Function(f) f.dgtsCustomer.GridColumnStyles.Cast(Of DataGridColumnStyle)().Select(Function(c) c.Width).ToArray()),
                         app.Ui(Function(f) Enumerable.Range(0, 5).Select(Function(c) f.grdCompany.GetCellBounds(0, c).Width).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub SelectAgainFromEitherViewShowsTheCompanies()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       f.btnSelect.PerformClick()
                       Open(f, 1)
                       ' Going back to the company list before the second click tests Select from
                       ' the parent view. The click further down tests it while the customers are
                       ' shown.
                       f.grdCompany.NavigateBack()
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            app.Ui(Sub(f) Open(f, 2))
            Assert.Equal(CustomersOf(3), app.Rows(Function(f) f.grdCompany))
            ' Select is clicked here with company 3's customers on screen. It should still bring
            ' back the full company list.
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            app.Ui(Sub(f) Open(f, 1))
            Assert.Equal(CustomersOf(2), app.Rows(Function(f) f.grdCompany))
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
