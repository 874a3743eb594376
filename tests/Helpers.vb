Imports System.Linq
Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts the main view afresh, with a folder of its own for files; both go at the end.
''' </summary>
Public MustInherit Class WithView
    Implements IDisposable

    Friend ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath, "ve" & Guid.NewGuid.ToString("N"))
    Friend ReadOnly mv As mainview

    Protected Sub New()
        IO.Directory.CreateDirectory(folder)
        mv = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mv.Close()
        mainview.overlayObj = Nothing
        IO.Directory.Delete(folder, True)
    End Sub
End Class

''' <summary>
''' Drives the program as a user does: events are raised on the controls, so the handlers that
''' the program joins to them run; modal dialogs are answered by a timer while they are open.
''' </summary>
Friend Module Helpers
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Function StartMain() As mainview
        mainview.overlayObj = Nothing
        Dim mv As New mainview
        mv.Show()
        Application.DoEvents()
        Return mv
    End Function

    Function GetField(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetField(name, Flags).GetValue(o)
    End Function

    Sub SetField(ByVal o As Object, ByVal name As String, ByVal value As Object)
        o.GetType.GetField(name, Flags).SetValue(o, value)
    End Sub

    Function CallPrivate(ByVal o As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(name, Flags).Invoke(o, args)
    End Function

    Function Selected(ByVal mv As mainview) As Integer
        Return CInt(GetField(mv, "selectedshape"))
    End Function

    Function Shp(ByVal mv As mainview, ByVal i As Integer) As shape
        Return CType(mv.getShapeList.Item(i), shape)
    End Function

    Function AddShape(ByVal mv As mainview, ByVal name As String, ParamArray xy() As Short) As shape
        Dim s As New shape
        s.setName(name)
        For i As Integer = 0 To xy.Length - 1 Step 2
            s.addPoint(xy(i), xy(i + 1))
        Next
        mv.getShapeList.Add(s)
        Return s
    End Function

    Function Pts(ByVal s As shape) As String
        Dim r As String = ""
        For Each p As Point In s.getPoints
            r &= "(" & p.X & "," & p.Y & ")"
        Next
        Return r
    End Function

    Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        Dim t As Type = target.GetType
        Do Until t.GetMethod(method, Flags, Nothing, New Type() {args.GetType}, Nothing) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(method, Flags, Nothing, New Type() {args.GetType}, Nothing).Invoke(target, New Object() {args})
    End Sub

    Sub Tool(ByVal mv As mainview, ByVal button As ToolBarButton)
        Raise(mv.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
    End Sub

    Sub Down(ByVal mv As mainview, ByVal x As Integer, ByVal y As Integer, Optional ByVal b As MouseButtons = MouseButtons.Left)
        Raise(mv.screen, "OnMouseDown", New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    Sub Move(ByVal mv As mainview, ByVal x As Integer, ByVal y As Integer, Optional ByVal b As MouseButtons = MouseButtons.Left)
        Raise(mv.screen, "OnMouseMove", New MouseEventArgs(b, 0, x, y, 0))
    End Sub

    ''' <summary>
    ''' Runs act while a timer, ticking inside its modal loops, hands each dialog that opens to the
    ''' next step in turn. A step runs after the tick, so a dialog that it opens is answered by the
    ''' steps after it. Returns the dialogs in the order they were answered; a step that fails
    ''' closes its dialog, and its exception is thrown again here.
    ''' </summary>
    Function Respond(ByVal act As Action, ParamArray steps() As Action(Of Form)) As List(Of Form)
        Dim answered As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim before As Integer = answered.Count
        Dim failure As Exception = Nothing
        Dim tm As New Timer
        tm.Interval = 50
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If answered.Count - before < steps.Length AndAlso f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                                        answered.Add(f)
                                        Dim stepnow As Action(Of Form) = steps(answered.Count - before - 1)
                                        f.BeginInvoke(New MethodInvoker(Sub()
                                                                            Try
                                                                                stepnow(f)
                                                                            Catch ex As Exception
                                                                                failure = ex
                                                                                f.Close()
                                                                            End Try
                                                                        End Sub))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            act()
        Finally
            tm.Dispose()
        End Try
        If failure IsNot Nothing Then Throw failure
        Return answered.GetRange(before, answered.Count - before)
    End Function

    ''' <summary>
    ''' A step that presses the button with this text, such as "Yes", "No", "OK" or "Okay".
    ''' </summary>
    Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(f) ClickButton(f, text)
    End Function

    ''' <summary>
    ''' A step that types path into a file dialog's name box and presses Open or Save. It first
    ''' lets the dialog's thumbnail thread finish: under Mono, closing the dialog while that thread
    ''' waits on the window for an image file of the folder deadlocks both.
    ''' </summary>
    Function Pick(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   Dim settle As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
                   Do While settle.ElapsedMilliseconds < 300
                       Application.DoEvents()
                       Threading.Thread.Sleep(10)
                   Loop
                   For Each c As Control In f.Controls
                       If c.GetType Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
                   Next
                   ClickButton(f, "Open")
                   ClickButton(f, "Save")
               End Sub
    End Function

    Sub ClickButton(ByVal f As Control, ByVal text As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then
                CType(c, Button).PerformClick()
                Return
            End If
            ClickButton(c, text)
        Next
    End Sub
End Module
