Imports System.Reflection
Imports ZenvaVex.CustomControl

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers, in order, the modal dialogs that the code under test opens (MsgBox, InputBox,
''' FolderBrowserDialog, ShowDialog). Dispose stops it and checks that every answer was used.
''' </summary>
Friend Class Answers
    Implements IDisposable
    Private ReadOnly m_queue As Queue(Of Action(Of Form))
    Private ReadOnly m_done As New List(Of Form)
    Private ReadOnly m_timer As New Timer With {.Interval = 50}
    ''' <summary>Title and text of each dialog answered, as "title|text".</summary>
    Public ReadOnly Seen As New List(Of String)

    Sub New(ByVal ParamArray answers() As Action(Of Form))
        m_queue = New Queue(Of Action(Of Form))(answers)
        AddHandler m_timer.Tick, AddressOf Tick
        m_timer.Start()
    End Sub
    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso Not m_done.Contains(f) AndAlso m_queue.Count > 0 Then
                m_done.Add(f)
                ' A dialog that is shown again (frmOption is reused) is answered again.
                Dim dialog As Form = f
                AddHandler f.VisibleChanged, Sub() If Not dialog.Visible Then m_done.Remove(dialog)
                ' Mono's message box keeps its text in this field.
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Seen.Add(f.Text & "|" & If(text Is Nothing, "", text.GetValue(f)))
                m_queue.Dequeue()(f)
            End If
        Next
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Stop()
        Assert.Equal(0, m_queue.Count)
    End Sub

    Shared Function Result(ByVal value As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = value
    End Function
    Shared ReadOnly Property Yes As Action(Of Form) = Result(DialogResult.Yes)
    Shared ReadOnly Property No As Action(Of Form) = Result(DialogResult.No)
    Shared ReadOnly Property OK As Action(Of Form) = Result(DialogResult.OK)
    Shared Function Typed(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First.Text = text
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function
    ''' <summary>Reads the version dialog's message into the list, then closes it.</summary>
    Shared Function Version(ByVal messages As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   messages.Add(DirectCast(f, frmNewVersionInfo).lblMessage.Text)
                   DirectCast(f, frmNewVersionInfo).cmdClose.PerformClick()
               End Sub
    End Function
End Class

''' <summary>Runs each test from the work folder of stubs/env.sh, which holds the C: stand-in.</summary>
Public MustInherit Class UiTest
    Sub New()
        IO.Directory.SetCurrentDirectory(Environment.GetEnvironmentVariable("ZV_WORK"))
    End Sub
End Class

Friend Module Helpers
    ''' <summary>A new folder holding the given files, "name" or "name:bytes" (10 bytes by default).</summary>
    Function NewFolder(ByVal ParamArray files() As String) As String
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(strPath)
        For Each strFile As String In files
            Dim parts() As String = strFile.Split(":"c)
            IO.File.WriteAllBytes(IO.Path.Combine(strPath, parts(0)), New Byte(If(parts.Length > 1, CInt(parts(1)), 10) - 1) {})
        Next
        Return strPath
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as a user's action does.</summary>
    Sub Raise(ByVal target As Control, ByVal strEvent As String, ByVal e As EventArgs)
        Dim method As MethodInfo = target.GetType().GetMethod("On" & strEvent, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing)
        method.Invoke(target, {e})
    End Sub

    Function DataArgs(ByVal data As DataObject) As DragEventArgs
        Return New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
    End Function
    Function DropArgs(ByVal ParamArray paths() As String) As DragEventArgs
        Return DataArgs(New DataObject(DataFormats.FileDrop, paths))
    End Function

    ''' <summary>Lets the message loop run until the condition holds or the time is up.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal intSeconds As Integer = 10) As Boolean
        Dim datEnd As Date = Now.AddSeconds(intSeconds)
        Do Until condition() OrElse Now > datEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    Function Names(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
    End Function
    Function Row(ByVal item As ListViewItem) As String()
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>Maps an extension to an open command in the registry (Mono keeps it in MONO_REGISTRY_PATH).</summary>
    Sub Associate(ByVal strExtension As String, ByVal strCommand As String)
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(strExtension).SetValue("", strExtension & "file")
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(strExtension & "file\shell\open\command").SetValue("", strCommand)
    End Sub

    ''' <summary>frmExplorer as the program starts it: shown, its version dialog read and closed.</summary>
    Function StartExplorer(Optional ByVal messages As List(Of String) = Nothing) As frmExplorer
        Dim frm As New frmExplorer
        Using New Answers(Answers.Version(If(messages, New List(Of String))))
            frm.Show()
        End Using
        Return frm
    End Function

    ''' <summary>frmExplorer started, with a folder button made by dropping the folder on the panel.</summary>
    Function ExplorerWithFolder(ByVal strDir As String) As frmExplorer
        Dim frm As frmExplorer = StartExplorer()
        Raise(frm.flpFolder, "DragDrop", DropArgs(strDir))
        Return frm
    End Function

    Function FolderButtons(ByVal frm As frmExplorer) As cctPathButton()
        Return frm.flpFolder.Controls.OfType(Of cctPathButton).ToArray
    End Function
End Module
