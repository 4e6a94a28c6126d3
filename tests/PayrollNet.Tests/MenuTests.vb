Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Each main window's menu opens the screens of src/: every menu item whose Click handler creates a
''' designed screen (a form with designer code, so not one of src/Absent) is clicked, and the screen
''' it opens must load without an exception.
''' </summary>
Public Class MenuTests

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub Every_menu_item_opens_its_screen_without_an_exception(ByVal edition As Integer)
        Dim failures As List(Of String) = Ui.Run(Function() ClickEveryScreenItem(StartBehindLicence(edition)))
        Assert.True(failures.Count = 0, failures.Count & " menu items failed:" & vbLf & String.Join(vbLf, failures))
    End Sub

    ''' <summary>
    ''' Clicks each item that opens a designed screen (items disabled by the user's rights are enabled
    ''' first), closes what it opened, and returns "item (caption): exception @ first src/ frame" for
    ''' each that threw. Modal screens are closed by a timer; exceptions inside their message loop
    ''' arrive through Application.ThreadException. On a new database a Load that reads a row a user
    ''' enters first (company settings, periods, employees) finds none; that is no fault and is not
    ''' counted.
    ''' </summary>
    Private Shared Function ClickEveryScreenItem(ByVal main As Form) As List(Of String)
        Dim failures As New List(Of String)
        Dim before As List(Of Form) = Nothing
        Dim thrown As Exception = Nothing
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    If before Is Nothing Then Return
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not before.Contains(x)).ToList()
                                        If f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing Then f.Close()
                                    Next
                                End Sub
        Dim onThread As Threading.ThreadExceptionEventHandler = Sub(s, e) If thrown Is Nothing Then thrown = e.Exception
        AddHandler Application.ThreadException, onThread
        closer.Start()
        Try
            For Each item In AllItems(main.Controls.OfType(Of MenuStrip)().Single().Items).Where(AddressOf OpensScreen)
                before = Application.OpenForms.Cast(Of Form)().ToList()
                thrown = Nothing
                item.Enabled = True
                Try
                    item.PerformClick()
                    Application.DoEvents()
                Catch ex As Exception
                    thrown = ex
                End Try
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not before.Contains(x)).ToList()
                    f.Close()
                    f.Dispose()
                Next
                before = Nothing
                Dim inner = If(thrown Is Nothing, Nothing, thrown.GetBaseException())
                If inner Is Nothing OrElse (TypeOf inner Is IndexOutOfRangeException AndAlso inner.Message.StartsWith("There is no row at position")) Then Continue For
                Dim frame = New StackTrace(inner, True).GetFrames().FirstOrDefault(Function(x) x.GetMethod() IsNot Nothing AndAlso x.GetMethod().DeclaringType IsNot Nothing AndAlso x.GetMethod().DeclaringType.Assembly Is GetType(frmMainCyber).Assembly)
                failures.Add(item.Name & " (" & item.Text & "): " & inner.GetType().Name & ": " & inner.Message.Replace(vbLf, " ") & " @ " &
                             If(frame Is Nothing, "?", frame.GetMethod().DeclaringType.Name & "." & frame.GetMethod().Name & If(frame.GetFileLineNumber() > 0, " " & IO.Path.GetFileName(frame.GetFileName()) & ":" & frame.GetFileLineNumber(), "")))
            Next
        Finally
            closer.Stop()
            RemoveHandler Application.ThreadException, onThread
            main.Close()
        End Try
        Return failures
    End Function

    ''' <summary>The menu items under items, depth first.</summary>
    Private Shared Function AllItems(ByVal items As ToolStripItemCollection) As List(Of ToolStripMenuItem)
        Dim all As New List(Of ToolStripMenuItem)
        For Each item In items.OfType(Of ToolStripMenuItem)()
            all.Add(item)
            all.AddRange(AllItems(item.DropDownItems))
        Next
        Return all
    End Function

    ''' <summary>
    ''' Whether the item's Click handler creates a designed screen: a newobj in its IL of a Form class
    ''' that (or whose base) has InitializeComponent. The screens of src/Absent have none.
    ''' </summary>
    Private Shared Function OpensScreen(ByVal item As ToolStripMenuItem) As Boolean
        ' The key of the Click event is ToolStripItem.ClickEvent under Mono, EventClick under .NET.
        Dim key = If(GetType(ToolStripItem).GetField("ClickEvent", BindingFlags.NonPublic Or BindingFlags.Static),
                     GetType(ToolStripItem).GetField("EventClick", BindingFlags.NonPublic Or BindingFlags.Static)).GetValue(Nothing)
        Dim handler = DirectCast(GetType(Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(item), EventHandlerList)(key)
        If handler Is Nothing Then Return False
        For Each d In handler.GetInvocationList()
            Dim il = d.Method.GetMethodBody().GetILAsByteArray()
            For i = 0 To il.Length - 5
                ' newobj (0x73) with a MethodDef (0x06) or MemberRef (0x0A) token
                If il(i) <> &H73 OrElse (il(i + 4) <> 6 AndAlso il(i + 4) <> 10) Then Continue For
                Dim t As Type
                Try
                    t = d.Method.Module.ResolveMethod(BitConverter.ToInt32(il, i + 1)).DeclaringType
                Catch ex As ArgumentException
                    Continue For
                End Try
                While t IsNot Nothing AndAlso GetType(Form).IsAssignableFrom(t) AndAlso t IsNot GetType(Form)
                    If t.GetMethod("InitializeComponent", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) IsNot Nothing Then Return True
                    t = t.BaseType
                End While
            Next
        Next
        Return False
    End Function

End Class
