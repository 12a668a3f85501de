Imports System.ComponentModel
Imports System.Reflection

Namespace Controls

    ''' <summary>
    ''' The report viewer of the Crystal output. A report engine is not to be had here, so it shows
    ''' the plain text rendering of its ReportSource: the result of the source's ToText() method
    ''' (a String or a list of lines) when it has one, otherwise its ToString(). The tool bar
    ''' raises m_Close and Print_Document; a source that can't be rendered raises SourceError.
    ''' </summary>
    Public Class MICrystalViewer
        Inherits UserControl

        Public Event m_Close()
        Public Event Print_Document()
        Public Event SourceError(ByVal Sender As Object, ByVal e As EventArgs)

        Private ReadOnly m_ToolBar As MISkinnedToolBar
        Private ReadOnly m_btnClose As MIToolBarButton
        Private ReadOnly m_btnPrint As MIToolBarButton
        Private ReadOnly m_Text As TextBox
        Private m_ReportSource As Object

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            m_Text = New TextBox() With {.Name = "txtReport", .Multiline = True, .ReadOnly = True, .WordWrap = False,
                                         .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                                         .BackColor = SystemColors.Window,
                                         .Font = New Font(FontFamily.GenericMonospace, 9.0F)}
            m_ToolBar = New MISkinnedToolBar() With {.Name = "ViewerToolBar", .Dock = DockStyle.Top}
            m_btnClose = New MIToolBarButton(Telbebex.Resources.MILocalizableForm.TextOf("strExitStatus", "Close"))
            m_btnPrint = New MIToolBarButton(Telbebex.Resources.MILocalizableForm.TextOf("strPrint", "Print"))
            m_ToolBar.Buttons.AddRange(New ToolBarButton() {m_btnClose, m_btnPrint})
            AddHandler m_ToolBar.ButtonClick, AddressOf ToolBar_ButtonClick
            Controls.Add(m_Text)
            Controls.Add(m_ToolBar)
            Size = New Size(600, 400)
            ResumeLayout(False)
            PerformLayout()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The report shown (a ReportDocument or any object with a text rendering).</summary>
        <Browsable(False), DefaultValue(CStr(Nothing))>
        Public Property ReportSource() As Object
            Get
                Return m_ReportSource
            End Get
            Set(ByVal value As Object)
                m_ReportSource = value
                If value Is Nothing Then
                    m_Text.Text = String.Empty
                    Return
                End If
                Try
                    m_Text.Text = RenderText(value)
                    m_Text.Select(0, 0)
                Catch ex As Exception
                    System.Diagnostics.Trace.WriteLine("MICrystalViewer.ReportSource: " & ex.ToString())
                    m_Text.Text = String.Empty
                    RaiseEvent SourceError(Me, EventArgs.Empty)
                End Try
            End Set
        End Property

        ''' <summary>The text shown.</summary>
        <Browsable(False)>
        Public ReadOnly Property ReportText() As String
            Get
                Return m_Text.Text
            End Get
        End Property

        ''' <summary>
        ''' The text rendering of a report source: ToText() (String or lines) if it has such a
        ''' method, otherwise ToString().
        ''' </summary>
        Public Shared Function RenderText(ByVal source As Object) As String
            If source Is Nothing Then Return String.Empty
            If TypeOf source Is String Then Return CStr(source)
            Dim method As MethodInfo = source.GetType().GetMethod("ToText", BindingFlags.Public Or BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing)
            If method Is Nothing Then Return source.ToString()
            Dim result As Object
            Try
                result = method.Invoke(source, Nothing)
            Catch ex As TargetInvocationException
                If ex.InnerException IsNot Nothing Then Throw ex.InnerException
                Throw
            End Try
            If result Is Nothing Then Return String.Empty
            If TypeOf result Is String Then Return CStr(result)
            Dim lines As IEnumerable = TryCast(result, IEnumerable)
            If lines Is Nothing Then Return result.ToString()
            Dim builder As New System.Text.StringBuilder()
            For Each line As Object In lines
                builder.Append(If(line Is Nothing, String.Empty, line.ToString())).Append(Environment.NewLine)
            Next
            Return builder.ToString()
        End Function

        Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
            If e.Button Is m_btnClose Then
                RaiseEvent m_Close()
            ElseIf e.Button Is m_btnPrint Then
                RaiseEvent Print_Document()
            End If
        End Sub

    End Class

End Namespace
