' Stand-in for My.Application.Deployment (ClickOnce), compiled only in the build for machines
' without ClickOnce, whose Visual Basic run-time library lacks the member. The program is never
' network deployed there, so reading it fails as it does for a program that was not.
Namespace My
    Partial Friend Class MyApplication
        Public Shadows ReadOnly Property Deployment() As Object
            Get
                Throw New InvalidOperationException("Application identity is not set: the application was not network deployed.")
            End Get
        End Property
    End Class
End Namespace
