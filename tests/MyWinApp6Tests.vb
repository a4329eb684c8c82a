Imports MyWinApp6

Public Class MyWinApp6Tests

    Private Shared Function Joined(from As Integer, [to] As Integer) As String()
        Return Lines("SELECT 顧客.顧客番号,顧客.顧客名,会社.会社番号,会社.会社名 FROM 会社 INNER JOIN 顧客 ON 会社.会社番号 = 顧客.会社番号 WHERE 顧客.顧客番号 BETWEEN @p0 AND @p1 ORDER BY 顧客.顧客番号", from, [to])
    End Function

    ''' <summary>
    ''' Both bounds go into the text boxes as typed strings, then Select runs. The result is what
    ''' the grid lays out afterwards.
    ''' </summary>
    Private Shared Function Search(app As Running(Of MainForm), from As String, [to] As String) As String()
        app.Ui(Sub(f)
                   f.txtCustomerNoFrom.Text = from
                   f.txtCustomerNoTo.Text = [to]
                   f.btnSelect.PerformClick()
               End Sub)
        Return app.Rows(Function(f) f.grdCompany)
    End Function

    <Fact>
    Public Sub StartOpensReadOnlyGrid()
        Using app As New Running(Of MainForm)
            Assert.Equal("複数テーブルのレコードを照会", app.Ui(Function(f) f.Text))
            Assert.True(app.Ui(Function(f) f.grdCompany.ReadOnly))
        End Using
    End Sub

    <Fact>
    Public Sub SelectShowsTheRangeAndReplacesTheLastOne()
        Using app As New Running(Of MainForm)
            Assert.Equal(Joined(2, 4), Search(app, "2", "4"))
            ' The second range does not overlap the first. The grid must hold only the new rows,
            ' with nothing left over from the earlier search.
            Assert.Equal(Joined(6, 7), Search(app, "6", "7"))
        End Using
    End Sub

    <Fact>
    Public Sub ReversedOrEmptyRangeShowsNoRows()
        Using app As New Running(Of MainForm)
            ' A lower bound above the upper one matches nothing under BETWEEN. An empty lower
            ' bound is also expected to leave the grid with no rows.
            Assert.Empty(Search(app, "4", "2"))
            Assert.Empty(Search(app, "", "3"))
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        Using app As New Running(Of MainForm)
            Assert.True(app.Ends(Sub(f) f.btnEnd.PerformClick()))
        End Using
    End Sub

End Class
