' Stand-in for My.Application.Deployment, the program's ClickOnce deployment, which frmAbout asks
' for its version. ClickOnce (System.Deployment) is not on Mono, so the framework's member cannot
' even be compiled here. The program is never deployed by ClickOnce, and for such a program the
' framework's member throws: so does this one, and frmAbout shows the product version instead.
Namespace My

    Partial Friend Class MyApplication

        Public Shadows ReadOnly Property Deployment() As Object
            Get
                Throw New InvalidOperationException("The application was not deployed by ClickOnce.")
            End Get
        End Property

    End Class

End Namespace
