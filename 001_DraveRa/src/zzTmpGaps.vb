Partial Friend Class frmMain
End Class
