Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that an action opens, as a user would. A Windows Forms timer ticks
''' inside each dialog's own message loop: it notes a message box's text and presses its button,
''' or types the given path into a file dialog and presses Open or Save. When no dialog is open,
''' a window that the action opened is noted by its title and closed, which ends Application.Run.
''' </summary>
Public Module Dialogs
    Public Function Answer(action As Action, Optional path As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim opened = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not before.Contains(f)).ToList()
                Dim dialog = opened.FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then
                    opened.ForEach(Sub(f) shown.Add(f.Text))
                    opened.ForEach(Sub(f) f.Close())
                    Return
                End If
                Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                If text Is Nothing Then
                    dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                    CType(dialog.AcceptButton, Button).PerformClick()
                Else
                    shown.Add(text.GetValue(dialog))
                    dialog.Controls.OfType(Of Button)().First().PerformClick()
                End If
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return shown
    End Function
End Module
