Imports MyWinApp4

''' <summary>
''' Each test gets a fresh program through Running, which starts it from its entry point and waits
''' until MainForm has loaded; the Using block closes the form and waits for the UI thread to end.
''' </summary>
Public Class MyWinApp4Tests

    <Fact>
    Public Sub StartOpensWithReadOnlyGrids()
        Using app As New Running(Of MainForm)
            Assert.Equal("複数テーブルのレコードを照会①", app.Ui(Function(f) f.Text))
            Assert.True(app.Ui(Function(f) f.grdCompany.ReadOnly AndAlso f.grdCustomer.ReadOnly))
        End Using
    End Sub

    <Fact>
    Public Sub CustomerGridFollowsTheSelectedCompany()
        Using app As New Running(Of MainForm)
            ' After Select, the company grid stays on its first row, so the customer grid is
            ' expected to show company 1's customers.
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            Assert.Equal(CustomersOf(1), app.Rows(Function(f) f.grdCustomer))
            ' Row index 2 is the third company. Moving the current row alone should refill the
            ' customer grid with company 3's customers, without another click.
            app.Ui(Sub(f) f.grdCompany.CurrentRowIndex = 2)
            Assert.Equal(CustomersOf(3), app.Rows(Function(f) f.grdCustomer))
        End Using
    End Sub

    <Fact>
    Public Sub SecondSelectShowsCompanyAndCustomersAgain()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       f.btnSelect.PerformClick()
                       ' The grid is moved off the first row before the second click. The
                       ' assertions below expect that click to put the customer grid back on
                       ' company 1.
                       f.grdCompany.CurrentRowIndex = 1
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal(Companies(), app.Rows(Function(f) f.grdCompany))
            Assert.Equal(CustomersOf(1), app.Rows(Function(f) f.grdCustomer))
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
