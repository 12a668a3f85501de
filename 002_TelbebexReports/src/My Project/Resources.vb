' The Reports part's own resources (My.Resources), in their plainest form: the project's images are embedded files
' beside this one (My Project\*.png, *.ico, item in TelbebexReports.vbproj) and each property reads its file, as the
' generated strongly typed resource class would read its entry.
Namespace My.Resources

    <HideModuleName()>
    Friend Module Resources

        Private Function Stream(ByVal fileName As String) As IO.Stream
            Return GetType(Resources).Assembly.GetManifestResourceStream("Telbebex.Reports.My.Resources." & fileName)
        End Function

        ''' <summary>The icon of the e-mail address error in the result window's e-mail frame.</summary>
        Friend ReadOnly Property EmailErrorProvider_Icon() As System.Drawing.Icon
            Get
                Using data As IO.Stream = Stream("EmailErrorProvider_Icon.ico")
                    Return New System.Drawing.Icon(data)
                End Using
            End Get
        End Property

        ''' <summary>The red close button of the visual report.</summary>
        Friend ReadOnly Property Telbebex_Controls_CloseButton_Red() As System.Drawing.Bitmap
            Get
                ' A copy, so the bitmap does not need the stream it was read from.
                Using data As IO.Stream = Stream("Telbebex_Controls_CloseButton_Red.png"), read As New System.Drawing.Bitmap(data)
                    Return New System.Drawing.Bitmap(read)
                End Using
            End Get
        End Property

    End Module

End Namespace
