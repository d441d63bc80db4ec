Imports System.Deployment.Application

Public Class FormVersion
    Private Sub FormVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Throws unless click-once deployed, so the label then keeps its "-".
            Dim ver As Version = deployedVersion()

            LblBuild.Text = ver.ToString

        Catch err As Exception
        End Try
    End Sub

    ''' <summary>
    ''' In a method of its own: where System.Deployment has no ApplicationDeployment (Mono), the
    ''' method cannot be compiled, and that throws at this call, inside the Try above.
    ''' </summary>
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function deployedVersion() As Version
        Return ApplicationDeployment.CurrentDeployment.CurrentVersion
    End Function
End Class
