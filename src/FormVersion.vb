Imports System.Deployment.Application

Public Class FormVersion
    Private Sub FormVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Throws unless click-once deployed, so the label then keeps its "-".
            Dim ver As Version = ApplicationDeployment.CurrentDeployment.CurrentVersion

            LblBuild.Text = ver.ToString

        Catch err As Exception
        End Try
    End Sub
End Class
