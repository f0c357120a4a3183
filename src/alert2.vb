''' <summary>
''' A form that makes itself top-level when it loads.
''' </summary>
Public Class alert2


    Private Sub alert2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopLevel = True
    End Sub
End Class
