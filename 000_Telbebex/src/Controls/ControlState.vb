Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace Controls

    ''' <summary>
    ''' Saves and restores the state of a form and of some of its controls in one file of the
    ''' serialization folder: form bounds and window state; Text of text boxes; Checked of check and
    ''' radio buttons; selection of combo boxes (checked items of a MICheckedComboBox); Visible of a
    ''' task pane; and the Tag of any control when it holds a serializable value (the result window
    ''' keeps column widths and order there). Entries are keyed by control name, so a later Restore
    ''' may pass only some of the controls; see KeyOf for a control without a name.
    ''' </summary>
    Public NotInheritable Class ControlState

        Private Shared m_Folder As String

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The folder for relative file names. Until it is set, a Telbebex folder under the user's
        ''' application data is used.
        ''' </summary>
        Public Shared Property Folder() As String
            Get
                If String.IsNullOrEmpty(m_Folder) Then
                    Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Telbebex")
                End If
                Return m_Folder
            End Get
            Set(ByVal value As String)
                m_Folder = value
            End Set
        End Property

        Public Shared Function FullPath(ByVal fileName As String) As String
            If Path.IsPathRooted(fileName) Then Return fileName
            Return Path.Combine(Folder, fileName)
        End Function

        ''' <summary>
        ''' Writes the state of the given controls (Nothing and non-controls are skipped). Entries of
        ''' other controls already in the file are kept. Errors are swallowed: a state that can't be
        ''' written is simply not saved.
        ''' </summary>
        Public Shared Sub Save(ByVal fileName As String, ByVal ParamArray controls() As Object)
            Try
                Dim file As String = FullPath(fileName)
                Dim state As Hashtable = ReadFile(file)
                If state Is Nothing Then state = New Hashtable()
                If controls IsNot Nothing Then
                    Dim index As Integer = 0
                    For Each item As Object In controls
                        Dim ctrl As Control = TryCast(item, Control)
                        If ctrl IsNot Nothing Then
                            state(KeyOf(controls, index, True)) = CaptureState(ctrl)
                            state(KeyOf(controls, index, False)) = state(KeyOf(controls, index, True))
                        End If
                        index += 1
                    Next
                End If
                Dim dir As String = Path.GetDirectoryName(file)
                If Not String.IsNullOrEmpty(dir) Then Directory.CreateDirectory(dir)
                Using stream As New FileStream(file, FileMode.Create, FileAccess.Write)
                    Dim formatter As New BinaryFormatter()
                    formatter.Serialize(stream, state)
                End Using
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("ControlState.Save(" & fileName & "): " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Gives the given controls the state saved for them. A missing or unreadable file, or a
        ''' control with no saved entry, leaves things as they are.
        ''' </summary>
        Public Shared Sub Restore(ByVal fileName As String, ByVal ParamArray controls() As Object)
            Dim state As Hashtable = ReadFile(FullPath(fileName))
            If state Is Nothing OrElse controls Is Nothing Then Return
            Dim index As Integer = 0
            For Each item As Object In controls
                Dim ctrl As Control = TryCast(item, Control)
                If ctrl IsNot Nothing Then
                    Dim entry As Hashtable = TryCast(state(KeyOf(controls, index, True)), Hashtable)
                    If entry IsNot Nothing Then
                        Try
                            ApplyState(ctrl, entry)
                        Catch ex As Exception
                            System.Diagnostics.Trace.WriteLine("ControlState.Restore(" & fileName & ", " & ctrl.Name & "): " & ex.Message)
                        End Try
                    End If
                End If
                index += 1
            Next
        End Sub

        ''' <summary>
        ''' The control's name (byName) or else its type and how many controls of that type come before
        ''' it in the call. Save writes both, so a control named only after Restore ran (the result
        ''' window's check boxes) finds its entry too.
        ''' </summary>
        Private Shared Function KeyOf(ByVal controls() As Object, ByVal index As Integer, ByVal byName As Boolean) As String
            Dim ctrl As Control = DirectCast(controls(index), Control)
            If byName AndAlso Not String.IsNullOrEmpty(ctrl.Name) Then Return ctrl.Name
            Dim count As Integer = 0
            For i As Integer = 0 To index - 1
                If controls(i) IsNot Nothing AndAlso controls(i).GetType() Is ctrl.GetType() Then count += 1
            Next
            Return ctrl.GetType().Name & "#" & count.ToString()
        End Function

        Private Shared Function ReadFile(ByVal file As String) As Hashtable
            Try
                If Not IO.File.Exists(file) Then Return Nothing
                Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
                    Dim formatter As New BinaryFormatter()
                    Return TryCast(formatter.Deserialize(stream), Hashtable)
                End Using
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("ControlState.ReadFile(" & file & "): " & ex.Message)
                Return Nothing
            End Try
        End Function

        Private Shared Function CaptureState(ByVal ctrl As Control) As Hashtable
            Dim entry As New Hashtable()
            If IsSerializable(ctrl.Tag) Then entry("Tag") = ctrl.Tag

            If TypeOf ctrl Is Form Then
                Dim frm As Form = DirectCast(ctrl, Form)
                Dim bounds As Rectangle = If(frm.WindowState = FormWindowState.Normal, frm.Bounds, frm.RestoreBounds)
                entry("Bounds") = bounds
                entry("WindowState") = CInt(If(frm.WindowState = FormWindowState.Minimized, FormWindowState.Normal, frm.WindowState))
            ElseIf TypeOf ctrl Is MICheckedComboBox Then
                Dim ccb As MICheckedComboBox = DirectCast(ctrl, MICheckedComboBox)
                entry("CheckedIndices") = ccb.CheckedIndices()
                entry("Text") = ccb.Text
            ElseIf TypeOf ctrl Is ComboBox Then
                Dim cmb As ComboBox = DirectCast(ctrl, ComboBox)
                entry("SelectedIndex") = cmb.SelectedIndex
                entry("Text") = cmb.Text
            ElseIf TypeOf ctrl Is CheckBox Then
                entry("CheckState") = CInt(DirectCast(ctrl, CheckBox).CheckState)
            ElseIf TypeOf ctrl Is RadioButton Then
                entry("Checked") = DirectCast(ctrl, RadioButton).Checked
            ElseIf TypeOf ctrl Is TextBoxBase OrElse TypeOf ctrl Is UpDownBase Then
                entry("Text") = ctrl.Text
            ElseIf TypeOf ctrl Is DateTimePicker Then
                entry("Value") = DirectCast(ctrl, DateTimePicker).Value
            ElseIf TypeOf ctrl Is TaskPane.MITaskPane Then
                entry("Visible") = ctrl.Visible
            End If
            Return entry
        End Function

        Private Shared Sub ApplyState(ByVal ctrl As Control, ByVal entry As Hashtable)
            If entry.ContainsKey("Tag") Then ctrl.Tag = entry("Tag")

            If TypeOf ctrl Is Form Then
                Dim frm As Form = DirectCast(ctrl, Form)
                If entry.ContainsKey("Bounds") Then
                    Dim bounds As Rectangle = DirectCast(entry("Bounds"), Rectangle)
                    If bounds.Width > 0 AndAlso bounds.Height > 0 AndAlso SystemInformation.VirtualScreen.IntersectsWith(bounds) Then
                        If frm.FormBorderStyle = FormBorderStyle.Sizable OrElse frm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                            frm.Size = bounds.Size
                        End If
                        frm.StartPosition = FormStartPosition.Manual
                        frm.Location = bounds.Location
                    End If
                End If
                If entry.ContainsKey("WindowState") Then frm.WindowState = CType(CInt(entry("WindowState")), FormWindowState)
            ElseIf TypeOf ctrl Is MICheckedComboBox Then
                Dim ccb As MICheckedComboBox = DirectCast(ctrl, MICheckedComboBox)
                Dim indices As Integer() = TryCast(entry("CheckedIndices"), Integer())
                If indices IsNot Nothing AndAlso indices.Length > 0 Then
                    For i As Integer = 0 To ccb.Items.Count - 1
                        ccb.SetItemChecked(i, Array.IndexOf(indices, i) >= 0, False)
                    Next
                    ccb.UpdateItemsStringValue()
                End If
            ElseIf TypeOf ctrl Is ComboBox Then
                Dim cmb As ComboBox = DirectCast(ctrl, ComboBox)
                Dim index As Integer = -1
                If entry.ContainsKey("SelectedIndex") Then index = CInt(entry("SelectedIndex"))
                If index >= 0 AndAlso index < cmb.Items.Count Then
                    cmb.SelectedIndex = index
                ElseIf index < 0 AndAlso cmb.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso entry.ContainsKey("Text") Then
                    cmb.Text = CStr(entry("Text"))
                End If
            ElseIf TypeOf ctrl Is CheckBox Then
                If entry.ContainsKey("CheckState") Then DirectCast(ctrl, CheckBox).CheckState = CType(CInt(entry("CheckState")), CheckState)
            ElseIf TypeOf ctrl Is RadioButton Then
                If entry.ContainsKey("Checked") Then DirectCast(ctrl, RadioButton).Checked = CBool(entry("Checked"))
            ElseIf TypeOf ctrl Is TextBoxBase OrElse TypeOf ctrl Is UpDownBase Then
                If entry.ContainsKey("Text") Then ctrl.Text = CStr(entry("Text"))
            ElseIf TypeOf ctrl Is DateTimePicker Then
                If entry.ContainsKey("Value") Then DirectCast(ctrl, DateTimePicker).Value = CDate(entry("Value"))
            ElseIf TypeOf ctrl Is TaskPane.MITaskPane Then
                If entry.ContainsKey("Visible") Then ctrl.Visible = CBool(entry("Visible"))
            End If
        End Sub

        ''' <summary>
        ''' True for a value the binary formatter can write: primitives, strings, dates and
        ''' [Serializable] types such as Hashtable and ArrayList of those.
        ''' </summary>
        Private Shared Function IsSerializable(ByVal value As Object) As Boolean
            If value Is Nothing Then Return False
            If TypeOf value Is Control OrElse TypeOf value Is System.ComponentModel.IComponent Then Return False
            If Not value.GetType().IsSerializable Then Return False
            Try
                Using stream As New MemoryStream()
                    Dim formatter As New BinaryFormatter()
                    formatter.Serialize(stream, value)
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function

    End Class

End Namespace
