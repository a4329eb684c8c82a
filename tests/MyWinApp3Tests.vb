Imports MyWinApp3

''' <summary>
''' Each test looks up a company by number, checks its boxes and customer grid, and writes through
''' 更新. It uses company 30 and customers 930 to 932 for the rows it changes.
''' </summary>
Public Class MyWinApp3Tests

    Private Shared Sub Lookup(f As MainForm, companyNo As String)
        f.txtCompanyNo.Text = companyNo
        f.btnSelect.PerformClick()
    End Sub

    <Fact>
    Public Sub StartOpensWithUpdateHidden()
        Using app As New Running(Of MainForm)
            Assert.Equal("複数テーブルのレコードを照会・更新", app.Ui(Function(f) f.Text))
            Assert.False(app.Ui(Function(f) f.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub SelectShowsTheCompanyAndItsCustomers()
        ' The company's name and employee count are read before the form opens, so the test
        ' compares the boxes with whatever the table holds.
        Dim company = Query("SELECT 会社名,社員数 FROM 会社 WHERE 会社番号 = 2").Rows(0)
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Lookup(f, "2"))
            Assert.Equal({"2", company(0).ToString(), company(1).ToString()}, app.Ui(Function(f) {f.txtCompanyNo.Text, f.txtCompanyName.Text, f.txtEmpNumber.Text}))
            Assert.Equal(CustomersOf(2), app.Rows(Function(f) f.grdCustomer))
            ' The customer grid must not let the user change a customer's company number.
            Assert.True(app.Ui(Function(f) f.grdCustomer.TableStyles("顧客").GridColumnStyles("会社番号").ReadOnly))
            ' After a company is found, 更新 appears and the company number box locks.
            Assert.True(app.Ui(Function(f) f.btnUpdate.Visible AndAlso f.txtCompanyNo.ReadOnly))
        End Using
    End Sub

    <Fact>
    Public Sub SelectOfUnknownCompanySaysSoAndKeepsUpdateHidden()
        Using app As New Running(Of MainForm)
            Assert.Equal("該当するデータがありません。", app.Message(Sub(f) Lookup(f, "99")))
            Assert.False(app.Ui(Function(f) f.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWritesTheCompanyAndTheCustomerGrid()
        Query("INSERT INTO 会社 (会社番号,会社名,社員数) VALUES (30,'更新前',10)")
        ' Company 30 gets two customers: 930 is edited and 931 removed below.
        Query("INSERT INTO 顧客 (顧客番号,顧客名,住所,電話番号,会社番号) VALUES (930,'甲','旧住所','030',30),(931,'乙','住所','031',30)")
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       Lookup(f, "30")
                       ' Typed as a user types: a box's value goes to the DataSet when focus leaves it.
                       f.txtCompanyName.Focus()
                       f.txtCompanyName.Text = "更新後"
                       f.txtEmpNumber.Focus()
                       f.txtEmpNumber.Text = "25"
                       f.grdCustomer.Focus()
                       f.grdCustomer(0, 2) = "新住所"
                       Dim customers = f.grdCustomer.BindingContext(f.grdCustomer.DataSource, f.grdCustomer.DataMember)
                       ' RemoveAt(1) counts on 931 being the second row, after 930.
                       customers.RemoveAt(1)
                       customers.AddNew()
                       f.grdCustomer(1, 0) = 932
                       f.grdCustomer(1, 1) = "丙"
                       ' EndCurrentEdit commits the added row here, with no focus change.
                       customers.EndCurrentEdit()
                   End Sub)
            Assert.Equal("データの更新が完了しました。", app.Message(Sub(f) f.btnUpdate.PerformClick()))
            ' A fresh 照会 after the update must show the grid exactly as the database now holds it.
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(CustomersOf(30), app.Rows(Function(f) f.grdCustomer))
        End Using
        Assert.Equal({"30,更新後,25"}, Lines("SELECT 会社番号,会社名,社員数 FROM 会社 WHERE 会社番号 = 30"))
        ' 932 was added with no address, so COALESCE gives its name, 丙; 930 gives its new address,
        ' and 931 must be absent.
        Assert.Equal({"930,新住所", "932,丙"}, Lines("SELECT 顧客番号,COALESCE(住所,顧客名) FROM 顧客 WHERE 顧客番号 BETWEEN 930 AND 939 ORDER BY 顧客番号"))
    End Sub

    <Fact>
    Public Sub SelectDropsWhatWasTypedIntoTheNewRowAndUpdateThenChangesNothing()
        Dim before = CustomersOf(3)
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       Lookup(f, "3")
                       f.grdCustomer.Focus()
                       f.grdCustomer.CurrentRowIndex = before.Length
                   End Sub)
            app.Type("10" & vbTab & "Kawa Jun")
            ' A click on another row's name, then on 照会.
            app.Ui(Sub(f)
                       ' Moving to another row takes the grid off the new row; the select that
                       ' follows must drop what was typed there.
                       f.grdCustomer.CurrentCell = New DataGridCell(1, 1)
                       f.btnSelect.Focus()
                       f.btnSelect.PerformClick()
                   End Sub)
            app.Message(Sub(f)
                            f.btnUpdate.Focus()
                            f.btnUpdate.PerformClick()
                        End Sub)
        End Using
        Assert.Equal(before, CustomersOf(3))
        ' Customer 10, typed into the new row, must never have reached the table.
        Assert.Empty(Lines("SELECT 顧客番号 FROM 顧客 WHERE 顧客番号 = 10"))
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
