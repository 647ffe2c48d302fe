' Drives UserControl1 as the portal joins it and as a user works it: the control on a shown
' Form, buttons clicked, cells edited through the grid's DataGridView, Enter pressed in text
' boxes, message boxes answered; and reads the test database with parameterised commands.
Imports System.Data.SqlClient
Imports System.Reflection
Imports C1.Win.C1FlexGrid

<Assembly: Apartment(System.Threading.ApartmentState.STA)>
<Assembly: NonParallelizable>

Public Module Ui
    Public ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("TELROVAN_TEST_CONNECTION"),
        "Data Source=127.0.0.1,14331;Initial Catalog=MES;User ID=test;Password=test;")

    ''' <summary>The texts of the message boxes answered during the last user action.</summary>
    Public Messages As New List(Of String)

    ''' <summary>An error in a handler that reached Application.ThreadException (the host's error dialog).</summary>
    Private handlerError As Exception

    Private Sub HandlerFailed(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        If handlerError Is Nothing Then handlerError = e.Exception
    End Sub

    ''' <summary>The control on a shown Form, with Module1 set as the portal sets it.</summary>
    Public Function Open(Optional ByVal rights As String = "111111111111") As UserControl1
        Module1.wipcon_site = ConnectionString
        Module1.userid = "demo"
        Module1.username = "Demo User"
        Module1.limitButtons = rights
        RemoveHandler Application.ThreadException, AddressOf HandlerFailed
        AddHandler Application.ThreadException, AddressOf HandlerFailed
        Dim control As New UserControl1()
        control.fflag = New String(5) {}
        Dim form As New Form()
        form.ClientSize = control.Size
        form.Controls.Add(control)
        Messages.Clear()
        Answer(Sub() form.Show())
        Return control
    End Function

    Public Sub Close(ByVal control As UserControl1)
        If control IsNot Nothing AndAlso control.FindForm() IsNot Nothing Then control.FindForm().Dispose()
        Application.DoEvents()
        ' The closed control's GDI+ objects (its ~100 fonts) are finalized here, while nothing draws:
        ' left to Mono's finalizer thread beside the next test's drawing, they crashed a run now and then.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>A control of UserControl1 by its name (its Friend WithEvents property).</summary>
    Public Function Part(Of T)(ByVal control As UserControl1, ByVal name As String) As T
        Return CType(GetType(UserControl1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(control, Nothing), T)
    End Function

    Public Function Grid(ByVal control As UserControl1, ByVal name As String) As C1FlexGrid
        Return Part(Of C1FlexGrid)(control, name)
    End Function

    ''' <summary>Runs the action and what it posts, answering OK to each message box it shows; an error in a handler is thrown.</summary>
    Public Sub Answer(ByVal action As Action)
        Dim timer As New Timer()
        timer.Interval = 30
        AddHandler timer.Tick, AddressOf CloseMessageBoxes
        timer.Start()
        handlerError = Nothing
        Try
            action()
            For i As Integer = 1 To 5
                Application.DoEvents()
            Next
            If handlerError IsNot Nothing Then Throw New TargetInvocationException(handlerError)
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible Then
                Messages.Add(MessageText(f))
                f.Close()
            End If
        Next
    End Sub

    ' Mono keeps the text of a MessageBoxForm in a private field.
    Private Function MessageText(ByVal f As Form) As String
        Dim t As Type = f.GetType()
        While t IsNot Nothing
            For Each field As FieldInfo In t.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                If field.FieldType Is GetType(String) AndAlso field.Name.ToLower().Contains("text") Then
                    Return CStr(field.GetValue(f))
                End If
            Next
            t = t.BaseType
        End While
        Return f.Text
    End Function

    ''' <summary>Clicks a button the user can reach (enabled and shown).</summary>
    Public Sub Click(ByVal control As UserControl1, ByVal name As String)
        Dim button As Object = Part(Of ButtonBase)(control, name)
        If Not button.Enabled Then Throw New InvalidOperationException(name & " is disabled")
        If Not button.Visible Then Throw New InvalidOperationException(name & " is hidden")
        Messages.Clear()
        Answer(Sub() button.PerformClick())
    End Sub

    ''' <summary>Picks the list item that starts with the text, or types the text.</summary>
    Public Sub Pick(ByVal control As UserControl1, ByVal name As String, ByVal text As String)
        Dim box As ComboBox = Part(Of ComboBox)(control, name)
        Dim found As Integer = -1
        For i As Integer = 0 To box.Items.Count - 1
            If text <> "" AndAlso box.Items(i).ToString().StartsWith(text) Then
                found = i
                Exit For
            End If
        Next
        Messages.Clear()
        Answer(Sub()
                   ' Typed text that no item starts with leaves no item selected, as on Windows.
                   box.SelectedIndex = found
                   If found < 0 Then box.Text = text
               End Sub)
    End Sub

    ''' <summary>A user's click on a tab.</summary>
    Public Sub ShowTab(ByVal control As UserControl1, ByVal name As String)
        Dim page As TabPage = Part(Of TabPage)(control, name)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
    End Sub

    Public Sub SetText(ByVal control As UserControl1, ByVal name As String, ByVal text As String)
        Part(Of Control)(control, name).Text = text
    End Sub

    Public Function GetText(ByVal control As UserControl1, ByVal name As String) As String
        Return Part(Of Control)(control, name).Text
    End Function

    ''' <summary>Calls a protected On... method of a control, as Windows does on a user's action.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        Messages.Clear()
        Answer(Sub() target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args}))
    End Sub

    ''' <summary>Types the text into the box and presses Enter.</summary>
    Public Sub TypeEnter(ByVal control As UserControl1, ByVal name As String, ByVal text As String)
        Dim box As TextBox = Part(Of TextBox)(control, name)
        box.Text = text
        Messages.Clear()
        Answer(Sub() GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New KeyPressEventArgs(ChrW(13))}))
    End Sub

    ''' <summary>A user's edit of a grid cell: current cell, edit mode, typed text, commit.</summary>
    Public Sub EditCell(ByVal target As C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        Dim view As DataGridView = CType(target.Controls(0), DataGridView)
        Messages.Clear()
        Answer(Sub()
                   view.Focus()
                   view.CurrentCell = view(col, row - 1)
                   If Not view.BeginEdit(True) Then Throw New InvalidOperationException("cell " & row & "," & col & " is read-only")
                   view.EditingControl.Text = text
                   view.EndEdit()
               End Sub)
    End Sub

    ''' <summary>Clicks a check box cell (the grid flips it) when it does not hold the value.</summary>
    Public Sub Tick(ByVal target As C1FlexGrid, ByVal row As Integer, ByVal caption As String, ByVal value As Boolean)
        Dim ticked As Func(Of Boolean) = Function() CBool(If(target.GetData(row, Col(target, caption)), False))
        If ticked() = value Then Return
        ClickCell(target, row, caption)
        If ticked() <> value Then Throw New InvalidOperationException("cell " & row & ", " & caption & " did not change")
    End Sub

    ''' <summary>A user's click on a grid cell.</summary>
    Public Sub ClickCell(ByVal target As C1FlexGrid, ByVal row As Integer, ByVal caption As String)
        Dim view As DataGridView = CType(target.Controls(0), DataGridView)
        view.CurrentCell = view(Col(target, caption), row - 1)
        Raise(view, "OnCellClick", New DataGridViewCellEventArgs(Col(target, caption), row - 1))
    End Sub

    Public Sub Edit(ByVal target As C1FlexGrid, ByVal row As Integer, ByVal caption As String, ByVal text As String)
        EditCell(target, row, Col(target, caption), text)
    End Sub

    ''' <summary>The first data row whose cell under the caption holds the text, or -1.</summary>
    Public Function FindRow(ByVal target As C1FlexGrid, ByVal caption As String, ByVal text As String) As Integer
        For r As Integer = 1 To target.Rows.Count - 1
            If Cell(target, r, caption) = text Then Return r
        Next
        Return -1
    End Function

    ''' <summary>Setup (Auto Adjust) as a user picks lots: operator, Run NO range, search, ALL, DL.</summary>
    Public Sub PickLots(ByVal control As UserControl1, ByVal firstRun As String, ByVal lastRun As String)
        Click(control, "Button32")
        TypeEnter(control, "TextBox32", "E001")
        SetText(control, "TextBox34", firstRun)
        SetText(control, "TextBox35", lastRun)
        Click(control, "Button36")
        Click(control, "Button35")
        Click(control, "Button34")
    End Sub

    ''' <summary>Auto Check In as a user fills it: operator, M/O (type MO01), OK.</summary>
    Public Sub CheckIn(ByVal control As UserControl1, ByVal operatorId As String, ByVal moDocNo As String)
        Click(control, "Button7")
        TypeEnter(control, "TextBox6", operatorId)
        Pick(control, "ComboBox4", "MO01")
        SetText(control, "TextBox14", moDocNo)
        Click(control, "Button14")
    End Sub

    ''' <summary>Add, with the document type picked.</summary>
    Public Sub NewDocument(ByVal control As UserControl1, ByVal docType As String)
        Click(control, "Button1")
        Pick(control, "ComboBox1", docType)
    End Sub

    Public Function Today() As String
        Return Date.Now.ToString("yyyyMMdd")
    End Function

    Public Function Col(ByVal target As C1FlexGrid, ByVal caption As String) As Integer
        Return Module1.get_Grid_index(caption, target)
    End Function

    Public Function Cell(ByVal target As C1FlexGrid, ByVal row As Integer, ByVal caption As String) As String
        Dim v As Object = target.GetData(row, Module1.get_Grid_index(caption, target))
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
        Return Trim(v.ToString())
    End Function

    ''' <summary>The first column of the first row of a parameterised query (@p0, @p1, ...).</summary>
    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As New SqlCommand(sql, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function
End Module
