Imports Telbebex.Data
Imports Telbebex.Setup

''' <summary>
''' The MDI main window: one menu item for each job of the Reports and Documents parts.
''' </summary>
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Shared with the Reports and Documents parts, which pass it to every report form, data layer
    ''' and print centre.
    ''' </summary>
    Private ReadOnly m_db As Database
    Private ReadOnly m_config As Configuration
    Private ReadOnly m_menu As New MenuStrip()
    Private ReadOnly m_status As New StatusStrip()
    Private ReadOnly m_statusText As New ToolStripStatusLabel()

    Public Sub New(ByVal db As Database, ByVal config As Configuration)
        m_db = db
        m_config = config
        Text = "Telbebex"
        IsMdiContainer = True
        Size = New Size(1200, 850)
        WindowState = FormWindowState.Maximized
        m_status.Items.Add(m_statusText)
        Controls.Add(m_status)
        Controls.Add(m_menu)
        MainMenuStrip = m_menu
        ' Runs last, once the menu strip and status strip exist, because the menu builders add
        ' their items to m_menu.
        BuildMenu()
    End Sub

    ''' <summary>A temporary coloured status text (SetMDITempStatusWithColor).</summary>
    Public Sub SetStatus(ByVal text As String, ByVal color As Color)
        m_statusText.ForeColor = color
        m_statusText.Text = text
    End Sub

    Private Function AddItem(ByVal parent As ToolStripItemCollection, ByVal text As String, Optional ByVal action As Action = Nothing) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(text)
        ' Every clicked action goes through Run, so an exception it throws is shown by ErrorReport
        ' instead of leaving the click handler. Items without an action only open their sub-menus.
        If action IsNot Nothing Then AddHandler item.Click, Sub() Run(action)
        parent.Add(item)
        Return item
    End Function

    Private Sub Run(ByVal action As Action)
        Try
            action()
        Catch ex As Exception
            Telbebex.Controls.ErrorReport.ShowError(ex, "MainForm", "")
        End Try
    End Sub

    Private Sub BuildMenu()
        Dim file As ToolStripMenuItem = AddItem(m_menu.Items, "&File")
        AddItem(file.DropDownItems, "E&xit", AddressOf Close)
        BuildReportsMenu()
        ' Reports is built before Documents, so it comes first on the menu bar.
        BuildDocumentsMenu()
    End Sub

End Class
