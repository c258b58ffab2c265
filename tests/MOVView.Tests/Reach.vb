Imports System.Reflection

''' <summary>
''' Reaches Form1's private members, and answers its modal dialogs from a WinForms timer as a user
''' would, since a dialog blocks the test until it closes.
''' </summary>
Module Reach

    Public LastCaption, LastMessage As String

    Function GetField(form As Form1, name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Sub CallPrivate(form As Form1, name As String, ParamArray args() As Object)
        GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Sub

    ''' <summary>Form1.addFiles, which both add buttons hand their files to.</summary>
    Sub AddFiles(form As Form1, ParamArray fileNames() As String)
        CallPrivate(form, "addFiles", New Object() {fileNames})
    End Sub

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Runs action at the next message pump (Application.DoEvents or a modal loop).</summary>
    Sub Soon(action As Action)
        Dim t As New Timer With {.Interval = 1}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               action()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog: a file dialog gets fileName and the file type whose name holds fileType, then
    ''' the button with the text buttonText is clicked. LastCaption and LastMessage keep what it showed.
    ''' </summary>
    Sub Answer(buttonText As String, Optional fileName As String = Nothing, Optional fileType As String = Nothing)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Return
                t.Dispose()
                LastCaption = dialog.Text
                ' Mono's message box keeps its text in this field.
                LastMessage = CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dialog))
                Dim controls = AllControls(dialog)
                For Each box In controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox))
                    If box.DropDownStyle = ComboBoxStyle.DropDownList Then
                        If fileType IsNot Nothing Then box.SelectedItem = box.Items.Cast(Of Object)().First(Function(item) item.ToString().Contains(fileType))
                    ElseIf fileName IsNot Nothing Then
                        box.Text = fileName
                    End If
                Next
                controls.OfType(Of Button)().First(Function(b) b.Text = buttonText).PerformClick()
            End Sub
        t.Start()
    End Sub

    Private Function AllControls(parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function

End Module
