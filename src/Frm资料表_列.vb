' Passes the 列名 control's window handle to FrmMdi.ChangeControlIme each time it gains focus.
Imports C1.Win.C1Ribbon

Public Class Frm资料表_列

    Private Sub 列名_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles 列名.Enter
        ' sender is the 列名 control; Handle is read through late binding.
        FrmMdi.ChangeControlIme(sender.Handle)
    End Sub
End Class
