''' <summary>
''' Helpers for the tests: image files, named controls, mouse events on the canvas and modal
''' dialogs answered while they are open.
''' </summary>
Public Module TestSupport

    Public ReadOnly Property WorkFolder As String
        Get
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "draritro-tests")
            IO.Directory.CreateDirectory(folder)
            Return folder
        End Get
    End Property

    ''' <summary>
    ''' The program's settings folder, below XDG_CONFIG_HOME as the test run sets it.
    ''' </summary>
    Public ReadOnly Property SettingsFolder As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ktsuku")
        End Get
    End Property

    Public Function SolidBitmap(width As Integer, height As Integer, color As Color) As Bitmap
        Dim bmp As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(color)
        End Using
        Return bmp
    End Function

    Public Function ImageFile(width As Integer, height As Integer, name As String) As String
        Dim path As String = IO.Path.Combine(WorkFolder, name)
        Using bmp As Bitmap = SolidBitmap(width, height, Color.SteelBlue)
            bmp.Save(path, If(name.EndsWith(".jpg"), Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png))
        End Using
        Return path
    End Function

    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Raises a mouse event on the canvas's picture box, as the user's pointer would.
    ''' </summary>
    Public Sub Mouse(canvas As Control, kind As String, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Dim method = GetType(Control).GetMethod("OnMouse" & kind, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        method.Invoke(canvas.Controls(0), New Object() {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    Public Sub Drag(canvas As Control, from As Point, [to] As Point)
        Mouse(canvas, "Down", from.X, from.Y)
        Mouse(canvas, "Move", [to].X, [to].Y)
        Mouse(canvas, "Up", [to].X, [to].Y)
    End Sub

    Public Sub Click(canvas As Control, x As Integer, y As Integer)
        Mouse(canvas, "Down", x, y)
        Mouse(canvas, "Up", x, y)
    End Sub

    ''' <summary>
    ''' Runs answer on the first modal form that opens during act (a dialog of the program or a
    ''' message box), and returns that form's type name.
    ''' </summary>
    Public Function AnswerDialog(act As Action, answer As Action(Of Form)) As String
        Dim before As New List(Of Form)
        For Each f As Form In Application.OpenForms
            before.Add(f)
        Next
        Dim seen As String = Nothing
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If Not before.Contains(f) AndAlso f.Visible AndAlso f.Modal Then
                                           timer.Stop()
                                           seen = f.GetType().Name
                                           answer(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        act()
        timer.Stop()
        timer.Dispose()
        Return seen
    End Function

    ''' <summary>
    ''' The program's user settings (My.Settings of draritroktsuku).
    ''' </summary>
    Public Function ProgramSettings() As Configuration.ApplicationSettingsBase
        Dim type As Type = GetType(ktsuku.MainForm).Assembly.GetType("draritro.ktsuku.My.MySettings")
        Return CType(type.GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

End Module
