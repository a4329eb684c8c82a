Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' A program started as its user starts it: through its own entry point, on a UI thread of its own.
''' The test reaches its MainForm through Invoke, and reads and closes its message boxes.
''' </summary>
Public NotInheritable Class Running(Of T As Form)
    Implements IDisposable

    Public ReadOnly Form As T
    Private ReadOnly uiThread As Thread
    ' What ended the program other than its own way out, if anything did.
    Private crash As Exception

    Public Sub New()
        Dim entry = GetType(T).Assembly.EntryPoint
        uiThread = New Thread(Sub()
                                  Try
                                      entry.Invoke(Nothing, If(entry.GetParameters().Length = 0, Nothing, {New String() {}}))
                                  Catch ex As TargetInvocationException
                                      crash = ex.InnerException
                                  End Try
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        ' Mono's Form sets is_loaded once its Load handlers have run.
        Dim loaded = GetType(Form).GetField("is_loaded", BindingFlags.NonPublic Or BindingFlags.Instance)
        Form = WaitFor(Function() OpenForms().OfType(Of T)().FirstOrDefault(Function(f) CBool(loaded.GetValue(f))))
    End Sub

    ''' <summary>Runs action on the program's UI thread; its exception comes back here.</summary>
    Public Sub Ui(action As Action(Of T))
        Try
            Form.Invoke(action, Form)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Public Function Ui(Of R)(read As Func(Of T, R)) As R
        Return CType(Form.Invoke(read, Form), R)
    End Function

    ''' <summary>What a grid shows under its table style: a line per row, cells joined by commas.</summary>
    Public Function Rows(grid As Func(Of T, DataGrid)) As String()
        Return Ui(Function(f)
                      Dim g = grid(f)
                      Dim list = CType(g.BindingContext(g.DataSource, g.DataMember), CurrencyManager)
                      Dim columns = g.TableStyles(CType(list.List, DataView).Table.TableName).GridColumnStyles.Count
                      ' The rows that Mono's DataGrid lays out, which can fall behind its list.
                      Dim laidOut = CType(GetType(DataGrid).GetField("rows", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g), Array).Length
                      Return Enumerable.Range(0, Math.Min(list.Count, laidOut)).Select(Function(r) String.Join(",", Enumerable.Range(0, columns).Select(Function(c) Convert.ToString(g(r, c))))).ToArray()
                  End Function)
    End Function

    ''' <summary>Types text into the focused control as Mono's X11 keyboard delivers each key: its
    ''' WM_KEYDOWN, then its WM_CHAR to the same control, even when the key down moved the focus on
    ''' (as Tab does in a grid).</summary>
    Public Sub Type(text As String)
        Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        Ui(Sub(f)
               For Each key In text
                   Dim focused = f.ActiveControl
                   wndProc.Invoke(focused, {Windows.Forms.Message.Create(focused.Handle, &H100, New IntPtr(AscW(Char.ToUpper(key))), IntPtr.Zero)})
                   wndProc.Invoke(focused, {Windows.Forms.Message.Create(focused.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)})
               Next
           End Sub)
    End Sub

    ''' <summary>Runs action, which shows a message box; returns the message and closes the box.</summary>
    Public Function Message(action As Action(Of T)) As String
        Dim running = Form.BeginInvoke(action, Form)
        Dim box = WaitFor(Function() OpenForms().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible))
        Dim text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        box.Invoke(New Action(AddressOf box.Close))
        Form.EndInvoke(running)
        Return text
    End Function

    ''' <summary>Runs action on the UI thread; true when the program has ended within 10 seconds,
    ''' and not by an exception.</summary>
    Public Function Ends(action As Action(Of T)) As Boolean
        Form.BeginInvoke(action, Form)
        Return uiThread.Join(10000) AndAlso crash Is Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If uiThread.IsAlive Then Form.BeginInvoke(New Action(AddressOf Form.Close))
        uiThread.Join(10000)
    End Sub

    Private Shared Function OpenForms() As Form()
        Try
            Return Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return {}
        End Try
    End Function

    Private Shared Function WaitFor(Of R As Class)(find As Func(Of R)) As R
        For i = 1 To 400
            Dim found = find()
            If found IsNot Nothing Then Return found
            Thread.Sleep(50)
        Next
        Throw New TimeoutException(GetType(R).Name & " did not appear")
    End Function

End Class

''' <summary>testdb read and set up directly, with the programs' own connection string.</summary>
Public Module TestDb

    Public Function Query(sql As String, ParamArray values As Object()) As DataTable
        Using cn As New SqlConnection("data source=localhost;initial catalog=testdb;integrated security=true"),
              da As New SqlDataAdapter(sql, cn)
            For i = 0 To values.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            da.Fill(table)
            Return table
        End Using
    End Function

    ' A line per row, its values joined by commas.
    Public Function Lines(sql As String, ParamArray values As Object()) As String()
        Return Query(sql, values).Rows.Cast(Of DataRow)().Select(Function(row) String.Join(",", row.ItemArray)).ToArray()
    End Function

    Public Function Companies() As String()
        Return Lines("SELECT 会社番号,会社名,社員数 FROM 会社 ORDER BY 会社番号")
    End Function

    Public Function CustomersOf(company As Integer) As String()
        Return Lines("SELECT 顧客番号,顧客名,住所,電話番号,会社番号 FROM 顧客 WHERE 会社番号 = @p0 ORDER BY 顧客番号", company)
    End Function

End Module
