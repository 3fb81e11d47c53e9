<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens frmConfigure as the program does, and leaves the settings file as it was found.</summary>
Public MustInherit Class ScreenTest
    Implements IDisposable

    ''' <summary>
    ''' The path is rooted at the current drive. Every test shares this one file, so the attribute
    ''' above runs them one at a time.
    ''' </summary>
    Protected Const SettingsPath As String = "\Application\WMSettings.xml"
    Private ReadOnly m_Saved As Byte()

    Protected Sub New()
        ' Keeps an existing file's bytes and removes the file, so each test starts without one.
        If File.Exists(SettingsPath) Then m_Saved = File.ReadAllBytes(SettingsPath) : File.Delete(SettingsPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The directory that the failing-save test makes here goes first. Then any file the test
        ' wrote is removed, before the kept bytes are written back.
        If Directory.Exists(SettingsPath) Then Directory.Delete(SettingsPath)
        If File.Exists(SettingsPath) Then File.Delete(SettingsPath)
        If m_Saved IsNot Nothing Then File.WriteAllBytes(SettingsPath, m_Saved)
    End Sub

    Protected Shared Function Open() As PocketESConnectConfig.frmConfigure
        Dim screen As New PocketESConnectConfig.frmConfigure
        ' Show raises the form's Load event before the tests inspect the form.
        screen.Show()
        Return screen
    End Function

    Protected Shared Function View(ByVal screen As Form) As Resco.Controls.DetailView.DetailView
        Return CType(screen.Controls("dvRDP"), Resco.Controls.DetailView.DetailView)
    End Function

    ''' <summary>Clicks the named control; every message box that opens meanwhile is answered, and its text returned.</summary>
    Protected Shared Function Click(ByVal parent As Control, ByVal name As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' The timer ticks inside a modal box's message loop. A form
                                       ' with a non-public msgbox_text field counts as a box: its
                                       ' text is kept, and closing it ends the wait.
                                       Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If text IsNot Nothing Then texts.Add(CStr(text.GetValue(box))) : box.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            ' Calls the protected OnClick on the named child, which raises Click as a user's click
            ' would.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parent.Controls(name), {EventArgs.Empty})
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function
End Class
