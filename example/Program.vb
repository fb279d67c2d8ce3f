''' <summary>
''' Example: the library's parts used together, as a caller would use them.
''' </summary>
Public Module Program
    ''' <summary>The example's own Abs_SQL, over an in-memory SQLite table of 45 products.</summary>
    Public Class ProductsDb
        Inherits Sy.Data.Abs_SQL
        ''' <summary>
        ''' An in-memory SQLite database lives only while this connection stays open, so it is kept
        ''' for the object's lifetime.
        ''' </summary>
        Private ReadOnly Conn As New SqliteConnection("Data Source=:memory:")
        Public Sub New()
            Conn.Open()
            Execute("create table product (id integer primary key, name text, stock integer)")
            ' The 45 inserts run inside one transaction and are committed together.
            BeginTransaction()
            For i = 1 To 45
                ' The stock is (i * 37) Mod 100, because Mod binds looser than *. For example i =
                ' 3 gives 111 Mod 100 = 11.
                Execute("insert into product (name, stock) values ('{0}', {1})", "Product " & i, i * 37 Mod 100)
            Next
            CommitLastTransaction()
        End Sub
        ''' <summary>
        ''' Each override forwards to the base helper on this object's connection.
        ''' </summary>
        Public Overrides Function Execute(StrSQL As String) As Object
            Return Execute(Conn, StrSQL)
        End Function
        Public Overrides Function ExecuteWithString(StrSQL As String, Content As String) As Object
            Return ExecuteWithString(Conn, New SqliteParameter("@content"), StrSQL, Content)
        End Function
        Public Overrides Function DoSelect(StrSQL As String) As DbDataReader
            Return DoSelect(Conn, StrSQL)
        End Function
        Public Overrides Function BeginTransaction() As DbTransaction
            Return BeginTransaction(Conn)
        End Function
    End Class

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(MainWindow())
    End Sub

    ''' <summary>The example window: title bar, a paged product list, two chat bubbles, a dialog button and a status bar.</summary>
    Public Function MainWindow() As Form
        Dim Db As New ProductsDb()
        Dim Main As New Form With {.Text = "Sy", .Width = 900, .Height = 620, .FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.CenterScreen}
        Dim Title As New Sy.UI.UserControl.TitleBar With {.Dock = DockStyle.Top, .Description = "Example"}
        Dim State As New Sy.UI.UserControl.StateBar With {.Dock = DockStyle.Bottom, .TextLeft = "Ready", .TextRight = "45 products"}

        ' ProgressColumnIndex points at the Stock column, index 2.
        Dim List As New Sy.UI.Control.ListViewEx With {.View = View.Details, .FullRowSelect = True, .Location = New Point(10, 50), .Size = New Size(420, 420), .ProgressColumnIndex = 2}
        List.Columns.Add("Id", 50)
        List.Columns.Add("Name", 150)
        List.Columns.Add("Stock", 200)
        Dim Pager As New Sy.UI.Pager With {.Orientation = Sy.UI.Pager.OrientationMode.Horizontal, .PerpageCount = 10, .Location = New Point(10, 480), .Size = New Size(420, 40)}
        ' The pager calls this for each page. e.limitSQL is appended after the order by to cut out
        ' the page's rows.
        Pager.SetAapterUI(Sub(sender, e)
                              List.Items.Clear()
                              Db.Adapter("select id, name, stock from product order by id" & e.limitSQL,
                                         Function(Index, Row)
                                             List.Items.Add(New ListViewItem({Row("id"), Row("name"), Row("stock")}))
                                             ' Returning True keeps the adapter going through
                                             ' every row of the page.
                                             Return True
                                         End Function)
                              ' TotalCount is the whole table's count, not the page's.
                              e.TotalCount = Db.GetRecordCount("product")
                          End Sub)

        Dim Chat As New Sy.UI.MsgboxContent With {.Location = New Point(440, 50), .Size = New Size(450, 420)}
        Dim Left As New Sy.UI.Msgbox_left()
        ' The left bubble shows only a picture, drawn onto a blank bitmap.
        Left.Content.Visible = False
        Left.Pic.Image = New Bitmap(320, 200)
        ' Using disposes the Graphics once drawing is done. The bitmap stays on the picture box.
        Using g = Graphics.FromImage(Left.Pic.Image)
            g.Clear(Color.SteelBlue)
            g.DrawString("Click the picture to view it", Main.Font, Brushes.White, 10, 10)
        End Using
        Left.Sendtime.Text = Date.Now.ToString("HH:mm")
        Dim Right As New Sy.UI.Msgbox_right()
        Right.Content.Text = "Hello! Right-click this text to copy it."
        Right.Pic.Visible = False
        Right.Sendtime.Text = Date.Now.ToString("HH:mm")
        Chat.Mypanel.Controls.Add(Left)
        Chat.Mypanel.Controls.Add(Right)

        Dim Ask As New Button With {.Text = "Ask…", .Location = New Point(440, 480), .Size = New Size(120, 40)}
        AddHandler Ask.Click, Sub()
                                  ' Passing Main as the owner ties the dialog to the example
                                  ' window.
                                  Dim Answer = Sy.UI.Form.MsgBox_DblButton.Show("Keep the example open?", {"Yes", "No"}, "Question", Main)
                                  State.TextLeft = "Answer: " & Answer.ToString()
                              End Sub

        Main.Controls.AddRange({List, Pager, Chat, Ask, State, Title})
        ' The first page loads on Load, once the window exists. Pages are numbered from 1.
        AddHandler Main.Load, Sub() Pager.DoAdpterUI(1)
        Return Main
    End Function
End Module
