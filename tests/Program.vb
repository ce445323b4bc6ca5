Imports System.IO
Imports System.Reflection

''' <summary>
''' Every test runs in this one collection, one at a time: the tray context, its forms and the
''' Settings singleton belong to the whole process.
''' </summary>
<CollectionDefinition("webTIMER")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFiles)
End Class

''' <summary>
''' Under the test host, Application.ExecutablePath is the host's own, so Settings reads Default.cfg
''' beside it and XPstyle looks for its manifest there. Both are laid there for the run and taken
''' away after it.
''' </summary>
Public Class ProgramFiles
    Implements IDisposable

    Public Shared ReadOnly HostDefaultCfg As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Default.cfg")
    Public Shared ReadOnly Manifest As String = Application.ExecutablePath & ".manifest"
    Public Shared ReadOnly UserFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".cfg")
    Public Shared ReadOnly Scratch As String = Path.Combine(Path.GetTempPath(), "webTIMER.Tests")

    Public Sub New()
        Directory.CreateDirectory(Scratch)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default.cfg"), HostDefaultCfg, True)
        Call New XPstyle().WriteManifestIfMissing(Application.ExecutablePath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(HostDefaultCfg)
        File.Delete(Manifest)
        File.Delete(UserFile)
        Directory.Delete(Scratch, True)
    End Sub
End Class

Public Module Program
    ''' <summary>
    ''' As a new start of the program: the next Settings.GetManager reads the files again.
    ''' </summary>
    Public Sub Restart()
        GetType(Settings).GetField("asm", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' As a first start: no user file, so the program starts from Default.cfg with no alarms.
    ''' </summary>
    Public Sub StartFresh()
        File.Delete(ProgramFiles.UserFile)
        Restart()
    End Sub

    ''' <summary>
    ''' Opens the settings window as the tray context's ShowForm does.
    ''' </summary>
    Public Function OpenSettings() As Form1
        Dim settingsWindow As New Form1
        settingsWindow.Show()
        Return settingsWindow
    End Function

    ''' <summary>
    ''' Menu, Add New Alarm, answering the name prompts in turn; returns the prompts seen.
    ''' </summary>
    Public Function AddAlarm(ByVal settingsWindow As Form1, ParamArray answers() As String) As List(Of String)
        Using dialogs As New Dialogs(answers)
            settingsWindow.mnuALMadd.PerformClick()
            Return dialogs.Seen
        End Using
    End Function

    ''' <summary>
    ''' A sound file that is not WAV, so the player plays it until it is stopped.
    ''' </summary>
    Public Function Song() As String
        Dim path As String = IO.Path.Combine(ProgramFiles.Scratch, "song.mp3")
        File.WriteAllText(path, "not a WAV file")
        Return path
    End Function

    ''' <summary>
    ''' Writes a silent WAV file (8 kHz, 8-bit, mono) of the given length into the scratch folder.
    ''' </summary>
    Public Function WriteWav(ByVal name As String, ByVal seconds As Double) As String
        Dim wav As String = Path.Combine(ProgramFiles.Scratch, name)
        Dim size As Integer = CInt(seconds * 8000)
        Using writer As New BinaryWriter(File.Create(wav))
            writer.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            writer.Write(36 + size)
            writer.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            writer.Write(16)
            writer.Write(CShort(1))
            writer.Write(CShort(1))
            writer.Write(8000)
            writer.Write(8000)
            writer.Write(CShort(1))
            writer.Write(CShort(8))
            writer.Write(Text.Encoding.ASCII.GetBytes("data"))
            writer.Write(size)
            writer.Write(New Byte(size - 1) {})
        End Using
        Return wav
    End Function

    ''' <summary>
    ''' Runs the message loop until done answers True or the seconds run out; returns done's answer.
    ''' </summary>
    Public Function PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' The player that the tray context or the settings window holds.
    ''' </summary>
    Public Function PlayerOf(ByVal owner As Object) As MM
        Return CType(owner.GetType().GetField("MM", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), MM)
    End Function

    ''' <summary>
    ''' Calls a member that the program keeps private, as its own events and timers do.
    ''' </summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function
End Module

''' <summary>
''' Deals once with each modal dialog that opens while it lives, as a user would. An InputBox (a
''' plain Form with a text box and OK) gets the next answer typed in and OK pressed; any other
''' dialog goes to Other, which closes it unless a test says otherwise. Seen records each dialog's
''' title, with an InputBox's suggested text after a colon.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Public Other As Action(Of Form) = Sub(box) box.Close()
    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents poll As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
    End Sub

    ''' <summary>
    ''' For Other: types a file name into a file dialog's name field and presses Open.
    ''' </summary>
    Public Shared Function ChooseFile(ByVal fileName As String) As Action(Of Form)
        Return Sub(box)
                   box.Controls.OfType(Of ComboBox)().Single(Function(field) field.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   CType(box.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Private Sub poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles poll.Tick
        For Each box As Form In Application.OpenForms
            If box.Modal AndAlso box.Visible AndAlso handled.Add(box) Then
                If box.GetType() Is GetType(Form) Then
                    Dim text As TextBox = box.Controls.OfType(Of TextBox)().Single()
                    Seen.Add(box.Text & ": " & text.Text)
                    text.Text = answers.Dequeue()
                    CType(box.AcceptButton, Button).PerformClick()
                Else
                    Seen.Add(box.Text)
                    Other(box)
                End If
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        poll.Dispose()
    End Sub
End Class
