' Collects the filters for the application log report (date range, user, message text, message
' source and sort order) and hands them to ApplicationLogReport_DBL through FillDBLayer. The date
' boxes take no typing. Their values live in each box's Tag, which FillDBLayer reads. The sort
' list is rebuilt whenever the User or Source check box changes, so FillDBLayer has to turn the
' selected position back into a fixed sort number. The source list is filled from the distinct
' MessageSource values in the replication database, with an "all" entry first.
Imports Telbebex.Common

Public Class ApplicationLogReport_Form

#Region "Constructor"

    Public Sub New(ByVal dbApp As Data.Database, ByVal dbRep As Data.Database, ByRef currentConfig As Setup.Configuration)

        MyBase.New(dbApp, dbRep, currentConfig)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Every typed character is swallowed, so these boxes change only through the F4/double-click
    ''' picker or the Delete branch below.
    ''' </summary>
    Private Sub tbDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDateFrom.KeyPress, tbDateTo.KeyPress
        e.Handled = True
    End Sub

    Private Sub TextBoxes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateFrom.KeyDown, _
                                                                                   tbDateTo.KeyDown, tbUser.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' Открива форма за въвеждане на търсений регистър
            CompleteFields(CType(sender, Controls.MITextBox))
        End If

        If e.KeyCode = Keys.Delete Then
            ' Трие съдържанието на полето за въвеждане на търсений регистър
            Select Case CType(sender, System.Windows.Forms.Control).Name
                ' Tag is cleared along with Text because FillDBLayer reads the date from Tag.
                ' tbUser is not listed, so Delete there keeps normal text-box behaviour.
                Case "tbDateFrom", "tbDateTo"
                    CType(sender, Controls.MITextBox).Text = String.Empty
                    CType(sender, Control).Tag = Nothing
                    e.Handled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A double-click takes the same path as F4 by passing a made-up F4 key event.
    ''' </summary>
    Private Sub TextBoxes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateFrom.DoubleClick, tbDateTo.DoubleClick, tbUser.DoubleClick
        TextBoxes_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F4))
    End Sub

    ''' <summary>
    ''' The sort items depend on both check boxes, so the list is rebuilt, and this resets the
    ''' selection to Date.
    ''' </summary>
    Private Sub CheckboxChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbUser.CheckedChanged, chbSource.CheckedChanged
        FillSortCombo()
    End Sub

#End Region

#Region "Overrided Methods"

    Protected Overrides Sub InitDBLayer()

        ' The concrete data layer is assigned before the base call so the base initialisation runs
        ' with it in place.
        m_dbLayer = New ApplicationLogReport_DBL
        MyBase.InitDBLayer()

    End Sub

    Protected Overrides Sub FillDBLayer()

        ' The bounds use >= and <=, so both dates are inclusive.
        DBLayer.pDateFrom = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateFrom.Tag), GetType(DateTime), True, ">=")
        DBLayer.pDateTo = New BaseClasses.ReportParameterRestrictClass(CStr(tbDateTo.Tag), GetType(DateTime), True, "<=")
        DBLayer.pExtra = New BaseClasses.ReportParameterClass(tbMessage.Text, GetType(String), True)
        ' The last argument follows the matching check box; the date and message parameters always
        ' pass True.
        DBLayer.pUserName = New BaseClasses.ReportParameterClass(tbUser.Text, GetType(String), chbUser.Checked)
        ' Index 0 is the "all" entry added first in FillSourceCombo, so choosing it sends an empty
        ' source.
        If cmbSource.SelectedIndex > 0 Then
            DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(cmbSource.Text, GetType(String), chbSource.Checked)
        Else
            DBLayer.pExtra2 = New BaseClasses.ReportParameterClass(String.Empty, GetType(String), chbSource.Checked)
        End If
        ' The sort number is the 1-based position in the sort list, and that list changes with the
        ' check boxes. With User unchecked and Source checked, the list is Date, Message, Source,
        ' so picking Message sends "2", which the data layer reads as User: skip the missing User.
        Dim sortBy As Integer = cmbSort.SelectedIndex + 1
        ' Worked example: with User unchecked, picking Source (index 2) gives 3, then 4, the
        ' number Source has when all four entries are shown.
        If Not chbUser.Checked AndAlso sortBy > 1 Then sortBy += 1
        DBLayer.pSortBy = New BaseClasses.ReportParameterClass(sortBy.ToString, GetType(Integer))

    End Sub

    Protected Overrides Sub LoadNomenclatures()

        ' m_Users also supplies the autocomplete list that InitControls attaches to tbUser.
        m_Users.Load()

    End Sub

    Protected Overrides Sub InitHelp()

        SetHelpKeyword(Me, Resources.Dictionary.GetResource("strApplicationLog"))
        Me.Text = Resources.Dictionary.GetResource("strApplicationLog")

    End Sub

    Protected Overrides Sub InitControls()

        FillSourceCombo()
        FillSortCombo()
        InitAutoComplete(tbUser, m_Users.AutoCompleteSource)

    End Sub

    Protected Overrides Sub SetDefaults()

        MyBase.SetDefaults()
        ' The list is built before the boxes are set; if setting them changes their state,
        ' CheckboxChanged builds it again.
        FillSortCombo()
        chbUser.Checked = False
        chbSource.Checked = True

    End Sub

#End Region

    Private Sub FillSourceCombo()

        ' Starts as Nothing so the Finally block can tell whether a reader was opened.
        Dim myReader As System.Data.IDataReader = Nothing

        cmbSource.Items.Clear()
        cmbSource.Items.Add(Resources.Dictionary.GetResource("strAll"))
        Try
            ' GROUP BY gives each source once, sorted, from the replication database.
            myReader = m_dbReplication.ExecuteReader("SELECT " & _
                                                        "MessageSource " & _
                                                     "FROM " & _
                                                        "applicationlog " & _
                                                     "GROUP BY " & _
                                                        "MessageSource " & _
                                                     "ORDER BY " & _
                                                        "MessageSource")

            While myReader.Read()
                ' Null sources are skipped so the String cast cannot fail.
                If myReader("MessageSource") IsNot Nothing AndAlso myReader("MessageSource") IsNot Convert.DBNull Then
                    cmbSource.Items.Add(CType(myReader("MessageSource"), String))
                End If
            End While

            cmbSource.SelectedIndex = 0
            myReader.Close()
            myReader.Dispose()

        Catch ex As Exception
            ' Errors are shown and not rethrown, so the form still opens with whatever entries
            ' were added.
            Telbebex.Controls.ErrorReport.ShowError(ex, "ApplicationLogReport_Form.FillSourceCombo()", "")
        Finally
            ' Closes the reader on the error path as well.
            If myReader IsNot Nothing Then myReader.Close()
        End Try

    End Sub

    Private Sub FillSortCombo()

        ' Full order is Date, User, Message, Source, matching sort numbers 1 to 4.
        With cmbSort.Items
            .Clear()
            .Add(Resources.Dictionary.GetResource("strDate"))
            If chbUser.Checked Then .Add(Resources.Dictionary.GetResource("strUserName"))
            .Add(Resources.Dictionary.GetResource("strMessage"))
            If chbSource.Checked Then .Add(Resources.Dictionary.GetResource("lblSource.Text"))
        End With

        ' Each rebuild drops the previous sort choice.
        cmbSort.SelectedIndex = 0

    End Sub

End Class
