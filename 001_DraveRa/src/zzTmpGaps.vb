Partial Friend Class frmMain
    Sub CalcComp()
    End Sub
    Sub cmbHHtnc_SelectedIndexChanged(ByVal s As Object, ByVal e As EventArgs)
    End Sub
    Sub cmbFanucAx_SelectedIndexChanged(ByVal s As Object, ByVal e As EventArgs)
    End Sub
End Class
