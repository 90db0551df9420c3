Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives MainForm as a user does: in a temporary working directory, with the message loop
''' pumped while waiting, and modal dialogs answered from a timer.
''' </summary>
Module UI
    Function StartIn(ByVal folder As String) As MainForm
        Environment.CurrentDirectory = folder
        Dim form As New MainForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000)
        Dim deadline As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        While Not condition() And DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(condition(), "timed out")
    End Sub

    ''' <summary>
    ''' Raises a control's event the way a user's action does, through its protected On method.
    ''' </summary>
    Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Answers the next modal dialogs, one action each in the order they open, as a user would.
    ''' </summary>
    Sub Answer(ParamArray actions() As Action(Of Form))
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal And Not answered.Contains(f))
                                   If dialog IsNot Nothing Then
                                       answered.Add(dialog)
                                       If answered.Count = actions.Length Then timer.Dispose()
                                       actions(answered.Count - 1)(dialog)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Types the text into an input box and presses OK.</summary>
    Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(box)
                   Controls(Of TextBox)(box).Single().Text = text
                   CType(box.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Reads a message box's text into the list, then closes it.</summary>
    Function Read(ByVal messages As List(Of String)) As Action(Of Form)
        Return Sub(box)
                   messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                   box.Close()
               End Sub
    End Function

    ''' <summary>Picks the file or folder in an open or folder dialog and confirms it.</summary>
    Function Pick(ByVal path As String) As Action(Of Form)
        Return Sub(box)
                   Dim names As ComboBox = Controls(Of ComboBox)(box).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   If names Is Nothing Then
                       CType(box.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box), FolderBrowserDialog).SelectedPath = path
                   Else
                       names.Text = path
                   End If
                   Controls(Of Button)(box).First(Function(b) {"&Open", "Open", "OK"}.Contains(b.Text)).PerformClick()
               End Sub
    End Function

    Function Controls(Of T As Control)(ByVal parent As Control) As IEnumerable(Of T)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(Of Control)(c))).OfType(Of T)()
    End Function

    ''' <summary>
    ''' Writes a silent 8 kHz mono WAV file of the given length, with a title tag when one is given.
    ''' </summary>
    Function WriteWav(ByVal file As String, ByVal seconds As Double, Optional ByVal title As String = Nothing) As String
        Dim samples As Integer = CInt(seconds * 8000)
        Using writer As New BinaryWriter(IO.File.Create(file))
            writer.Write("RIFF".ToCharArray()) : writer.Write(36 + samples) : writer.Write("WAVEfmt ".ToCharArray())
            writer.Write(16) : writer.Write(1S) : writer.Write(1S) : writer.Write(8000) : writer.Write(8000) : writer.Write(1S) : writer.Write(8S)
            writer.Write("data".ToCharArray()) : writer.Write(samples) : writer.Write(Enumerable.Repeat(CByte(128), samples).ToArray())
        End Using
        If title IsNot Nothing Then
            Using media As TagLib.File = TagLib.File.Create(file)
                media.Tag.Title = title
                media.Save()
            End Using
        End If
        Return file
    End Function

    Function WritePlaylist(ByVal folder As String, ByVal name As String, ParamArray files() As String) As String
        Directory.CreateDirectory(Path.Combine(folder, "playlists"))
        Dim tracks As String = String.Concat(files.Select(Function(f) "<track file=""" & f & """/>"))
        Dim file As String = Path.Combine(folder, "playlists", name & ".xml")
        IO.File.WriteAllText(file, "<playlist>" & tracks & "</playlist>")
        Return file
    End Function
End Module
