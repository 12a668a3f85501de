Imports System.Text.RegularExpressions

Namespace Controls

    ''' <summary>
    ''' Asks for the recipients, the subject and the attachment format of an e-mail. OK is taken
    ''' only with valid addresses (one or more, separated by ";" or ","); they are then in
    ''' ValidatedEmail.
    ''' </summary>
    Public Class EmailBox
        Inherits MIForm

        ''' <summary>
        ''' Write in ReportExport matches "xls" (or "excel") in this text and produces an Excel 97
        ''' workbook; FormatPDF matches nothing there and takes the PDF branch.
        ''' </summary>
        Public Const FormatExcel As String = "Excel Workbook (*.xls)"
        Public Const FormatPDF As String = "PDF Document (*.pdf)"

        Private ReadOnly m_To As MITextBox
        Private ReadOnly m_Subject As MITextBox
        Private ReadOnly m_Format As MIComboBox
        Private ReadOnly m_OK As MIButton
        Private ReadOnly m_Cancel As MIButton
        Private ReadOnly m_Error As ErrorProvider
        ''' <summary>
        ''' Stays empty until OK_Click accepts the addresses.
        ''' </summary>
        Private m_ValidatedEmail As String = String.Empty

        Public Sub New()
            MyBase.New()
            Dim lblTo As New MILabel() With {.Name = "lblTo", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strTo", "To:"),
                                            .Location = New Point(10, 14), .Size = New Size(80, 20)}
            m_To = New MITextBox() With {.Name = "tbTo", .Location = New Point(95, 12), .Size = New Size(280, 20)}
            Dim lblSubject As New MILabel() With {.Name = "lblSubject", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strSubject", "Subject:"),
                                                 .Location = New Point(10, 42), .Size = New Size(80, 20)}
            m_Subject = New MITextBox() With {.Name = "tbSubject", .Location = New Point(95, 40), .Size = New Size(280, 20)}
            Dim lblFormat As New MILabel() With {.Name = "lblFormat", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strAttachment", "Attachment:"),
                                                .Location = New Point(10, 70), .Size = New Size(80, 20)}
            m_Format = New MIComboBox() With {.Name = "cmbFormat", .Location = New Point(95, 68), .Size = New Size(280, 21),
                                              .DropDownStyle = ComboBoxStyle.DropDownList}
            m_Format.Items.AddRange(New Object() {FormatExcel, FormatPDF})
            ' The list is DropDownList with the first item selected, so ExportFileFormat is
            ' FormatExcel until the user picks another one and never Nothing.
            m_Format.SelectedIndex = 0
            m_OK = New MIButton() With {.Name = "btnOK", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strOK", "OK"),
                                        .Location = New Point(219, 102), .Size = New Size(75, 23)}
            ' Only Cancel carries a DialogResult; OK has none, so the dialog closes on OK only
            ' when OK_Click sets DialogResult after validation.
            m_Cancel = New MIButton() With {.Name = "btnCancel", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strCancel", "Cancel"),
                                            .Location = New Point(300, 102), .Size = New Size(75, 23),
                                            .DialogResult = System.Windows.Forms.DialogResult.Cancel}
            m_Error = New ErrorProvider()
            AddHandler m_OK.Click, AddressOf OK_Click

            Controls.AddRange(New Control() {lblTo, m_To, lblSubject, m_Subject, lblFormat, m_Format, m_OK, m_Cancel})
            ' Enter clicks OK, so pressing it also runs the address check.
            AcceptButton = m_OK
            CancelButton = m_Cancel
            Name = "EmailBox"
            Text = Telbebex.Resources.MILocalizableForm.TextOf("strSendEmail", "Send e-mail")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(387, 137)
        End Sub

        ''' <summary>The recipients shown in the box.</summary>
        Public Property EmailFieldText() As String
            Get
                Return m_To.Text
            End Get
            Set(ByVal value As String)
                m_To.Text = value
            End Set
        End Property

        Public Property SubjectFieldText() As String
            Get
                Return m_Subject.Text
            End Get
            Set(ByVal value As String)
                m_Subject.Text = value
            End Set
        End Property

        ''' <summary>The chosen attachment format: FormatExcel or FormatPDF.</summary>
        Public ReadOnly Property ExportFileFormat() As String
            Get
                Return CStr(m_Format.SelectedItem)
            End Get
        End Property

        ''' <summary>The recipients after OK, separated by ";".</summary>
        Public ReadOnly Property ValidatedEmail() As String
            Get
                Return m_ValidatedEmail
            End Get
        End Property

        ''' <summary>The addresses of a list separated by ";" or ",", or Nothing if one is not valid.</summary>
        Public Shared Function ValidateAddresses(ByVal text As String) As String
            If text Is Nothing Then Return Nothing
            Dim parts As New List(Of String)
            For Each part As String In text.Split(New Char() {";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim address As String = part.Trim()
                If address.Length = 0 Then Continue For
                ' Each address needs exactly one "@", no whitespace, and a dot in the part after
                ' "@" with text on both sides; "a@b" fails, so the whole list is rejected, not
                ' just that entry.
                If Not Regex.IsMatch(address, "^[^@\s]+@[^@\s]+\.[^@\s]+$") Then Return Nothing
                parts.Add(address)
            Next
            ' Text made of separators or spaces only, such as ";;", gives no address and counts as
            ' invalid.
            If parts.Count = 0 Then Return Nothing
            Return String.Join(";", parts.ToArray())
        End Function

        Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim addresses As String = ValidateAddresses(m_To.Text)
            ' On failure the error mark is shown and focus returns to the box; DialogResult is
            ' untouched, so the dialog stays open.
            If addresses Is Nothing Then
                m_Error.SetError(m_To, Telbebex.Resources.MILocalizableForm.TextOf("strInvalidEmail", "Invalid e-mail address"))
                m_To.Focus()
                Return
            End If
            ' An empty message clears a mark left by an earlier failed attempt.
            m_Error.SetError(m_To, String.Empty)
            m_ValidatedEmail = addresses
            DialogResult = System.Windows.Forms.DialogResult.OK
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The ErrorProvider is not among the form's controls, so the form disposes it here.
            If disposing Then m_Error.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>
    ''' The e-mail (SMTP) settings dialog: a property grid over the configuration's EmailSetup
    ''' (or over the object given, when it has none).
    ''' </summary>
    Public Class EmailForm
        Inherits MIForm

        Private ReadOnly m_Grid As PropertyGrid

        Public Sub New(ByVal config As Object)
            MyBase.New()
            Dim target As Object = config
            If config IsNot Nothing Then
                ' Reflection finds a public instance property named EmailSetup; an indexed one is
                ' ignored, and a Nothing value also leaves the grid editing the object passed in.
                Dim setupProperty As System.Reflection.PropertyInfo = config.GetType().GetProperty("EmailSetup")
                If setupProperty IsNot Nothing AndAlso setupProperty.GetIndexParameters().Length = 0 Then
                    Dim setup As Object = setupProperty.GetValue(config, Nothing)
                    If setup IsNot Nothing Then target = setup
                End If
            End If

            ' The property grid writes each edit straight to the target object, so changes take
            ' effect as they are made, whatever button later closes the form.
            m_Grid = New PropertyGrid() With {.Name = "pgSettings", .Location = New Point(8, 8), .Size = New Size(384, 300),
                                              .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
                                              .ToolbarVisible = False, .SelectedObject = target}
            Dim btnOK As New MIButton() With {.Name = "btnOK", .Text = Telbebex.Resources.MILocalizableForm.TextOf("strOK", "OK"),
                                              .Location = New Point(317, 316), .Size = New Size(75, 23),
                                              .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right,
                                              .DialogResult = System.Windows.Forms.DialogResult.OK}
            ' (the size first: under Mono the anchored controls keep their distances to the size they were added at)
            ClientSize = New Size(400, 347)
            Controls.Add(m_Grid)
            Controls.Add(btnOK)
            ' OK is both the accept and the cancel button, so Enter and Escape both close the form
            ' with OK; there is no way to discard edits.
            AcceptButton = btnOK
            CancelButton = btnOK
            Name = "EmailForm"
            Text = Telbebex.Resources.MILocalizableForm.TextOf("strEmailSettings", "E-mail settings")
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
        End Sub

    End Class

End Namespace
