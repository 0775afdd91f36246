' Closes or reopens the cashier accounting period from a dialog with two radio choices. On OK it
' may first back up the account set, then reads the stored current period. It either runs its
' checks and advances the period one month, or checks the start period and steps back one month.
' Each branch writes the new period to the 账套设置 table and copies it to FrmMdi's period label, so
' the two stay in step.
Imports System.Data.OleDb
Imports C1.Win.C1Input
Public Class Frm出纳结账
    Dim Cmd As OleDbCommand
    Dim Myreader As OleDbDataReader

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            Cmd = New OleDb.OleDbCommand("SELECT 结账前备份 FROM 账套设置", FrmLogin.SystemCon)
            ' The backup runs before any check, so it happens even when closing is later refused.
            If Cmd.ExecuteScalar = True Then
                FrmMain.BackUpAcc()
            End If

            '当前会计期间
            Cmd = New OleDb.OleDbCommand("SELECT 当前期间 FROM 账套设置", FrmLogin.SystemCon)
            Dim 当前期间 As Date = CDate(Cmd.ExecuteScalar)

            Select Case True
                Case (结账.Checked = True)
                    '试用版处理
                    If Not FrmMdi.授权状态.Text = "软件已授权" Then
                        Cmd = New OleDb.OleDbCommand("SELECT 启用期间,当前期间 FROM 账套设置", FrmLogin.SystemCon)
                        Myreader = Cmd.ExecuteReader
                        While Myreader.Read
                            ' For example, with a start period of January, March equals start plus
                            ' two months, so closing is blocked once the current period reaches
                            ' March.
                            If CDate(Myreader("当前期间")) >= CDate(Myreader("启用期间")).AddMonths(2) Then
                                Myreader.Close()
                                MsgBox("软件处于试用状态，不能超过三期！", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                        End While
                        Myreader.Close()
                    End If

                    '看本期是否有未过账凭证，如有，不能结账
                    Cmd = New OleDb.OleDbCommand("SELECT ID FROM 出纳凭证 WHERE 过账='' AND 所属窗体<>'银行对账单' AND 会计期间=" & Format(CDate(FrmMdi.当前期间.Text), "yyyy.MM"), FrmLogin.SystemCon)
                    ' ExecuteScalar returns Nothing only when no row matches, so a single matching
                    ' voucher blocks closing.
                    If Not IsNothing(Cmd.ExecuteScalar) Then
                        MsgBox("本期有未过账凭证，不能结账！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    '更新“账套设置”表的“当前期间”项中日期数据
                    Cmd = New OleDb.OleDbCommand("UPDATE 账套设置 SET 当前期间='" & Format(当前期间.AddMonths(1), "yyyy年MM月") & "'", FrmLogin.SystemCon)
                    Cmd.ExecuteNonQuery()

                    '当前期间为结账后的期间
                    FrmMdi.当前期间.Text = Format(当前期间.AddMonths(1), "yyyy年MM月")

                    MsgBox("结账成功！", MsgBoxStyle.Information)

                Case (反结账.Checked = True)
                    '如果当前期间小于启用期间，则不能反结账
                    Cmd = New OleDb.OleDbCommand("SELECT 启用期间 FROM 账套设置", FrmLogin.SystemCon)
                    ' Reopening at the start period itself is refused, because the month before it
                    ' falls below the start.
                    If 当前期间.AddMonths(-1) < CDate(Cmd.ExecuteScalar) Then
                        MsgBox("当前期间不能小于启用期间！", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    '更新“账套设置”表的“当前期间”项中日期数据
                    Cmd = New OleDb.OleDbCommand("UPDATE 账套设置 SET 当前期间='" & Format(当前期间.AddMonths(-1), "yyyy年MM月") & "'", FrmLogin.SystemCon)
                    Cmd.ExecuteNonQuery()

                    '当前期间为反结账后的期间
                    FrmMdi.当前期间.Text = Format(当前期间.AddMonths(-1), "yyyy年MM月")

                    MsgBox("反结账成功！", MsgBoxStyle.Information)
            End Select
            ' This line runs only when no check exits early, so a refused close or reopen leaves
            ' the dialog open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
