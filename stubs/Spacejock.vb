' Stand-in for the Spacejock library's App.Path: the folder of the running program.
Namespace Spacejock
    Public Class App
        Public Shared ReadOnly Property Path As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
            End Get
        End Property
    End Class
End Namespace
