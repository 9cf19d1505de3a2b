Partial Class DataSet20F
    Partial Class DataTable1DataTable

    End Class

End Class
