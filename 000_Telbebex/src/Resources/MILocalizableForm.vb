Imports System.ComponentModel

Namespace Resources

    ''' <summary>
    ''' Base of every form of the program (MIForm inherits it). It carries the design-time culture
    ''' of the form and translates the texts of the form and its controls through
    ''' Dictionary.GetResource, with the key "&lt;control name&gt;.Text".
    ''' </summary>
    Public Class MILocalizableForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The culture the form was designed in. Aliases name the same culture.
        ''' </summary>
        Public Enum SupportedCultures
            CurrentCulture = 0
            Bulgarian = 1
            bg = 1
            bg_BG = 1
            English = 2
            en = 2
        End Enum

        Private m_Culture As SupportedCultures = SupportedCultures.CurrentCulture

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The culture of the texts written in the designer. It is only recorded: the texts shown
        ''' come from the Dictionary, whatever the culture.
        ''' </summary>
        <DefaultValue(GetType(SupportedCultures), "CurrentCulture")>
        Public Property Culture() As SupportedCultures
            Get
                Return m_Culture
            End Get
            Set(ByVal value As SupportedCultures)
                m_Culture = value
            End Set
        End Property

        ''' <summary>
        ''' The text of a resource key, as Dictionary.GetResource gives it.
        ''' </summary>
        Protected Shared Function GetResource(ByVal key As String) As String
            Return Dictionary.GetResource(key)
        End Function

        ''' <summary>
        ''' Translates the texts of this form and all of its controls.
        ''' </summary>
        Public Sub ApplyResources()
            ApplyResources(Me)
        End Sub

        ''' <summary>
        ''' Translates the Text of a control and of all controls inside it, using the key
        ''' "&lt;Name&gt;.Text" (and "&lt;Name&gt;.HeaderText" for grid columns). A key without a
        ''' translation leaves the text as designed; the text of input controls (text boxes, combo
        ''' and list boxes, pickers) is their value and is left alone.
        ''' </summary>
        Public Shared Sub ApplyResources(ByVal root As System.Windows.Forms.Control)
            If root Is Nothing Then Return
            TranslateText(root)
            For Each child As System.Windows.Forms.Control In root.Controls
                ApplyResources(child)
            Next
        End Sub

        Private Shared Sub TranslateText(ByVal ctrl As System.Windows.Forms.Control)
            Dim name As String = ctrl.Name
            If String.IsNullOrEmpty(name) Then Return
            ' the text of an input control is its value, not a caption
            Dim isInput As Boolean = TypeOf ctrl Is System.Windows.Forms.TextBoxBase OrElse TypeOf ctrl Is System.Windows.Forms.ListControl OrElse
                                     TypeOf ctrl Is System.Windows.Forms.UpDownBase OrElse TypeOf ctrl Is System.Windows.Forms.DateTimePicker
            If Not isInput Then
                Dim translation As String = Translate(name & ".Text")
                If translation IsNot Nothing Then ctrl.Text = translation
            End If

            Dim grid As System.Windows.Forms.DataGridView = TryCast(ctrl, System.Windows.Forms.DataGridView)
            If grid IsNot Nothing Then
                For Each column As System.Windows.Forms.DataGridViewColumn In grid.Columns
                    If String.IsNullOrEmpty(column.Name) Then Continue For
                    Dim header As String = Translate(column.Name & ".HeaderText")
                    If header IsNot Nothing Then column.HeaderText = header
                Next
            End If
        End Sub

        ''' <summary>
        ''' The translation of a key, or Nothing when the Dictionary has none (empty, the key
        ''' itself, or the "NOT TRANSLATED" marker) or cannot be asked.
        ''' </summary>
        Friend Shared Function Translate(ByVal key As String) As String
            Dim result As String
            Try
                result = Dictionary.GetResource(key)
            Catch
                Return Nothing
            End Try
            If String.IsNullOrEmpty(result) OrElse result = key OrElse result = "NOT TRANSLATED" Then Return Nothing
            Return result
        End Function

        ''' <summary>
        ''' The translation of a key, or the given fallback text when there is none.
        ''' </summary>
        Friend Shared Function TextOf(ByVal key As String, ByVal fallback As String) As String
            Dim result As String = Translate(key)
            If result Is Nothing Then Return fallback
            Return result
        End Function

    End Class

End Namespace
