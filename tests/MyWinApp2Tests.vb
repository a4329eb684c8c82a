Imports MyWinApp2

''' <summary>
''' Each test drives the grid form through 照会 and 更新 and checks the 顧客 table afterwards. The rows it
''' writes are numbered 940 to 942.
''' </summary>
Public Class MyWinApp2Tests

    ''' <summary>
    ''' No ORDER BY, so callers that compare with the grid sort both sides first.
    ''' </summary>
    Private Shared Function Customers() As String()
        Return Lines("SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客")
    End Function

    <Fact>
    Public Sub StartOpensWithUpdateHidden()
        Using app As New Running(Of MainForm)
            Assert.Equal("単一テーブルの複数件のレコードを照会・更新", app.Ui(Function(f) f.Text))
            Assert.False(app.Ui(Function(f) f.btnUpdate.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub EverySelectShowsEveryCustomerOnce()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Customers().OrderBy(Function(line) line), app.Rows(Function(f) f.grdCustomer).OrderBy(Function(line) line))
            Assert.True(app.Ui(Function(f) f.btnUpdate.Visible))
            ' A second 照会 must replace the grid's rows rather than add to them, so the grid again
            ' holds each customer exactly once.
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Assert.Equal(Customers().OrderBy(Function(line) line), app.Rows(Function(f) f.grdCustomer).OrderBy(Function(line) line))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWritesChangedAddedAndDeletedRows()
        ' Two rows of its own: 940 is to be edited and 941 removed.
        Query("INSERT INTO 顧客 (顧客番号,顧客名,住所,電話番号,会社番号) VALUES (940,'変更前','住所','040',1),(941,'削除','住所','041',1)")
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Dim row = Array.FindIndex(app.Rows(Function(f) f.grdCustomer), Function(line) line.StartsWith("940,"))
            ' Edited as a user edits: in the current row, committed when the grid loses focus.
            app.Ui(Sub(f)
                       f.grdCustomer.Focus()
                       f.grdCustomer.CurrentRowIndex = row
                       f.grdCustomer(row, 1) = "変更後"
                       Dim customers = f.grdCustomer.BindingContext(f.grdCustomer.DataSource, f.grdCustomer.DataMember)
                       ' RemoveAt(row + 1) counts on 941 showing directly after 940 in the grid.
                       customers.RemoveAt(row + 1)
                       customers.AddNew()
                       ' The new row's number 942 is entered through the grid, so the adapter must
                       ' insert it.
                       f.grdCustomer(customers.Position, 0) = 942
                       f.grdCustomer(customers.Position, 1) = "追加"
                   End Sub)
            Assert.Equal("データの更新が完了しました。", app.Message(Sub(f)
                                                               ' Focus moves to 更新 before the click, as a mouse
                                                               ' click would move it, which takes focus off the
                                                               ' grid.
                                                               f.btnUpdate.Focus()
                                                               f.btnUpdate.PerformClick()
                                                           End Sub))
        End Using
        ' Read after the form has closed: 941 must be gone, 940 renamed and 942 added, and nothing
        ' else is numbered 940 or higher.
        Assert.Equal({"940,変更後", "942,追加"}, Lines("SELECT 顧客番号,顧客名 FROM 顧客 WHERE 顧客番号 >= 940 ORDER BY 顧客番号"))
    End Sub

    <Fact>
    Public Sub UpdateSavesTheEditOfTheCurrentRow()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) f.btnSelect.PerformClick())
            Dim row = Array.FindIndex(app.Rows(Function(f) f.grdCustomer), Function(line) line.StartsWith("9,"))
            ' Clicked while that row is still being edited.
            app.Ui(Sub(f)
                       f.grdCustomer.CurrentRowIndex = row
                       ' Focus never leaves the grid, so the edit is still open when 更新 is
                       ' clicked; only the form's own handling can commit it before saving.
                       f.grdCustomer(row, 3) = "022-000-0009"
                   End Sub)
            app.Message(Sub(f) f.btnUpdate.PerformClick())
        End Using
        Assert.Equal({"022-000-0009"}, Lines("SELECT 電話番号 FROM 顧客 WHERE 顧客番号 = 9"))
    End Sub

    <Fact>
    Public Sub SelectDropsWhatWasTypedIntoTheNewRowAndUpdateThenChangesNothing()
        Dim before = Customers()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       f.btnSelect.PerformClick()
                       f.grdCustomer.Focus()
                       ' Index before.Length is one past the last customer row, which is the
                       ' grid's empty new row when the grid holds exactly the rows read into
                       ' before.
                       f.grdCustomer.CurrentRowIndex = before.Length
                   End Sub)
            app.Type("10" & vbTab & "Kawa Jun")
            ' A click on another row's name, then on 照会.
            app.Ui(Sub(f)
                       ' Moving to row 4 makes the grid leave the new row, as a click on it would;
                       ' the select that follows must discard that row, so the later 更新 has
                       ' nothing to write.
                       f.grdCustomer.CurrentCell = New DataGridCell(4, 1)
                       f.btnSelect.Focus()
                       f.btnSelect.PerformClick()
                   End Sub)
            app.Message(Sub(f)
                            f.btnUpdate.Focus()
                            f.btnUpdate.PerformClick()
                        End Sub)
        End Using
        Assert.Equal(before, Customers())
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
