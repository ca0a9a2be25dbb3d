Imports System.Threading

''' <summary>
''' The program as its own start runs it (My.Application.Run, on a thread of its own), for the
''' tests: they act on its thread and answer the message boxes it opens.
''' </summary>
<CollectionDefinition("App", DisableParallelization:=True)>
Public Class App

    Private Shared Main As EasyGraph2.Form1

    ''' <summary>
    ''' Form1 as the start leaves it, once the terms of use are accepted and the start's
    ''' questions answered.
    ''' </summary>
    Public Shared Function Form() As EasyGraph2.Form1
        SyncLock GetType(App)
            If Main Is Nothing Then
                Dim ui As New Thread(Sub() EasyGraph2.My.MyProject.Application.Run(New String() {}))
                ui.IsBackground = True
                ui.SetApartmentState(ApartmentState.STA)
                ui.Start()
                Dim quiet As Integer = 0
                Dim f As EasyGraph2.Form1 = Nothing
                For i = 1 To 600
                    Thread.Sleep(100)
                    If Answer("No") Then quiet = 0
                    f = Opened(Of EasyGraph2.Form1)()
                    Dim terms = Opened(Of EasyGraph2.Start)()
                    If terms IsNot Nothing AndAlso terms.Visible Then terms.Invoke(Sub() terms.Accept.PerformClick())
                    If f IsNot Nothing AndAlso f.Visible AndAlso f.Enabled Then quiet += 1
                    If quiet = 10 Then Exit For
                Next
                If quiet < 10 Then Throw New TimeoutException("The program's window did not open.")
                Main = f
            End If
            Return Main
        End SyncLock
    End Function

    ''' <summary>The open form of type T: default instances belong to the program's thread.</summary>
    Private Shared Function Opened(Of T As Form)() As T
        Try
            Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
        Catch ex As InvalidOperationException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs action on the program's thread, clicking button in each message box it opens and
    ''' typing input into each input box.
    ''' </summary>
    Public Shared Sub Run(action As Action, Optional button As String = "OK", Optional input As String = "")
        Dim r = Form().BeginInvoke(action)
        For i = 1 To 1200
            If r.IsCompleted Then Exit For
            Thread.Sleep(50)
            Answer(button, input)
        Next
        If Not r.IsCompleted Then Throw New TimeoutException("The program did not finish: a dialog stays open.")
        Form().EndInvoke(r)
    End Sub

    ''' <summary>Clicks button in the open message box, or types input into the open input box.</summary>
    Private Shared Function Answer(button As String, Optional input As String = "") As Boolean
        Dim forms As Form()
        Try
            forms = Application.OpenForms.Cast(Of Form).ToArray()
        Catch ex As InvalidOperationException
            Return False
        End Try
        For Each box In forms
            If box.GetType().Name = "MessageBoxForm" AndAlso box.IsHandleCreated Then
                For Each b In box.Controls.OfType(Of Button)()
                    If b.Text.Replace("&", "") = button Or box.Controls.OfType(Of Button).Count = 1 Then
                        box.Invoke(Sub() b.PerformClick())
                        Return True
                    End If
                Next
            ElseIf box.GetType() Is GetType(Form) AndAlso box.IsHandleCreated Then
                box.Invoke(Sub()
                               box.Controls.OfType(Of TextBox).First().Text = input
                               box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>Clicks a control that has no PerformClick, such as a picture.</summary>
    Public Shared Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>The pixel of value on axis, as the chart's own conversion gives it.</summary>
    Public Shared Function Pixel(axis As DataVisualization.Charting.Axis, value As Double) As Integer
        Dim v0 = axis.PixelPositionToValue(0), v1 = axis.PixelPositionToValue(1000)
        Return CInt((value - v0) / (v1 - v0) * 1000)
    End Function

    ''' <summary>Raises a mouse event, such as "OnMouseDown", on control at x, y.</summary>
    Public Shared Sub Mouse(name As String, control As Control, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>A data file of two space-separated columns, y = f(x) for x = 1 to points.</summary>
    Public Shared Function DataFile(name As String, f As Func(Of Double, Double), Optional points As Integer = 50) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllLines(path, Enumerable.Range(1, points).Select(Function(x) x.ToString() & " " & f(x).ToString(Globalization.CultureInfo.InvariantCulture)))
        Return path
    End Function

    ''' <summary>Opens files as the File menu does, the files picked as a drop or the command line hands them on.</summary>
    Public Shared Sub Open(menu As ToolStripMenuItem, ParamArray files As String())
        Run(Sub()
                menu.PerformClick()
                EasyGraph2.My.MyProject.Forms.Open_file.Open_Explorer_File(files, Nothing, EventArgs.Empty)
            End Sub, "OK")
    End Sub
End Class
