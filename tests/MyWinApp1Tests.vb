Imports System.Data.SqlClient
Imports MyWinApp1

''' <summary>
''' Each test runs MainForm and compares its five boxes or the 顧客 table with the database. Tests
''' that add, change or delete rows each use their own 顧客番号 from 901 to 905, so they don't disturb
''' one another or the rows the select tests read.
''' </summary>
Public Class MyWinApp1Tests

    ''' <summary>
    ''' Values fill the boxes in the order number, name, address, phone, company. Boxes past the
    ''' last given value keep their text, so Fill(f, "5") changes only the number; more than five
    ''' values throws IndexOutOfRangeException.
    ''' </summary>
    Private Shared Sub Fill(f As MainForm, ParamArray values As String())
        Dim boxes = {f.txtCustomerNo, f.txtCustomerName, f.txtAddress, f.txtPhone, f.txtCompany}
        For i = 0 To values.Length - 1
            boxes(i).Text = values(i)
        Next
    End Sub

    ''' <summary>
    ''' Uses the same column order and comma join as Customer, so the two strings can be compared
    ''' directly. A row with only number and name shows as "905,名前だけ,,,".
    ''' </summary>
    Private Shared Function Boxes(app As Running(Of MainForm)) As String
        Return app.Ui(Function(f) String.Join(",", f.txtCustomerNo.Text, f.txtCustomerName.Text, f.txtAddress.Text, f.txtPhone.Text, f.txtCompany.Text))
    End Function

    ''' <summary>
    ''' String.Concat joins whatever Lines returns; DeleteRemovesTheCustomer expects the result to
    ''' be an empty string once the row is gone.
    ''' </summary>
    Private Shared Function Customer(no As Integer) As String
        Return String.Concat(Lines("SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客 WHERE 顧客番号 = @p0", no))
    End Function

    ''' <summary>
    ''' Adds a fixed row with company 1, so the update and delete tests start from a customer that
    ''' exists.
    ''' </summary>
    Private Shared Sub Add(no As Integer)
        Query("INSERT INTO 顧客 (顧客番号,顧客名,住所,電話番号,会社番号) VALUES (@p0,'試験','試験市','000',1)", no)
    End Sub

    <Fact>
    Public Sub StartOpensTheWindow()
        Using app As New Running(Of MainForm)
            Assert.Equal("単一テーブルの1件のレコードを照会・更新", app.Ui(Function(f) f.Text))
        End Using
    End Sub

    <Fact>
    Public Sub SelectFillsTheBoxes()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       Fill(f, "5")
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal(Customer(5), Boxes(app))
        End Using
    End Sub

    <Fact>
    Public Sub SelectOfUnknownNumberSaysSoAndKeepsTheBoxes()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Fill(f, "999", "名前", "住所", "電話", "1"))
            Assert.Equal("該当するデータがありません。", app.Message(Sub(f) f.btnSelect.PerformClick()))
            ' The boxes must still hold what was typed after the not-found message; the lookup
            ' must not clear them.
            Assert.Equal("999,名前,住所,電話,1", Boxes(app))
        End Using
    End Sub

    <Fact>
    Public Sub InsertAddsTheCustomer()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Fill(f, "901", "新規顧客", "東京都", "03-0000-0901", "2"))
            Assert.Equal("データの登録が完了しました。", app.Message(Sub(f) f.btnInsert.PerformClick()))
            Assert.Equal("901,新規顧客,東京都,03-0000-0901,2", Customer(901))
        End Using
    End Sub

    <Fact>
    Public Sub SelectShowsNullColumnsAsEmptyBoxes()
        Query("INSERT INTO 顧客 (顧客番号,顧客名) VALUES (@p0,'名前だけ')", 905)
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       Fill(f, "905", "a", "b", "c", "2")
                       f.btnSelect.PerformClick()
                   End Sub)
            ' The address, phone and company columns are NULL in this row, so each of their boxes
            ' must end up empty, including the ones that held "b", "c" and "2" before the select.
            Assert.Equal("905,名前だけ,,,", Boxes(app))
        End Using
    End Sub

    <Fact>
    Public Sub InsertOfExistingNumberRaisesSqlExceptionAndLeavesTheConnectionClosed()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Fill(f, "1", "重複", "住所", "電話", "1"))
            ' Customer 1 already exists, so the insert must fail with a SqlException that escapes
            ' the click handler.
            Assert.Throws(Of SqlException)(Sub() app.Ui(Sub(f) f.btnInsert.PerformClick()))
            app.Ui(Sub(f)
                       ' This select on the same form proves that the failed insert did not leave
                       ' the connection in a state that blocks the next click.
                       Fill(f, "5")
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal(Customer(5), Boxes(app))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateChangesTheCustomer()
        Add(902)
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Fill(f, "902", "変更後", "大阪府", "06-0000-0902", "3"))
            Assert.Equal("データの変更が完了しました。", app.Message(Sub(f) f.btnUpdate.PerformClick()))
            Assert.Equal("902,変更後,大阪府,06-0000-0902,3", Customer(902))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCustomer()
        Add(903)
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f) Fill(f, "903"))
            Assert.Equal("データの削除が完了しました。", app.Message(Sub(f) f.btnDelete.PerformClick()))
            Assert.Equal("", Customer(903))
        End Using
    End Sub

    <Fact>
    Public Sub EveryButtonWorksOneAfterAnotherInOneRun()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       ' A select comes first, so the insert below runs after another command has
                       ' already used the connection.
                       Fill(f, "1")
                       f.btnSelect.PerformClick()
                       Fill(f, "904", "連続", "京都府", "075-000-0904", "1")
                   End Sub)
            app.Message(Sub(f) f.btnInsert.PerformClick())
            app.Ui(Sub(f)
                       ' Clear, then a select by number alone, so the boxes can only show 904 if
                       ' the insert really stored it.
                       f.btnClear.PerformClick()
                       Fill(f, "904")
                       f.btnSelect.PerformClick()
                   End Sub)
            Assert.Equal("904,連続,京都府,075-000-0904,1", Boxes(app))
            ' Only the address changes, so the expected row differs from the inserted one in that
            ' field alone.
            app.Ui(Sub(f) f.txtAddress.Text = "奈良県")
            app.Message(Sub(f) f.btnUpdate.PerformClick())
            Assert.Equal("904,連続,奈良県,075-000-0904,1", Customer(904))
            app.Message(Sub(f) f.btnDelete.PerformClick())
            Assert.Equal("", Customer(904))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesEveryBox()
        Using app As New Running(Of MainForm)
            app.Ui(Sub(f)
                       Fill(f, "1", "a", "b", "c", "2")
                       f.btnClear.PerformClick()
                   End Sub)
            Assert.Equal(",,,,", Boxes(app))
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
